' Displays a vertical cross-section through boreholes on a panel, lets the user pan, zoom and drag
' a paper frame over it, and prints it to a page with a grid and title block. Load finds the
' section record by name, builds a vertical plane and a width polygon from it, and copies the
' boreholes whose collars fall in the polygon into SectionBHs. RedrawSection and
' PrintDocument1_PrintPage both project each borehole collar and down-hole trace onto that plane,
' using ScaleX/ScaleY for the screen and PScaleX/PScaleY for the page. ReloadFromDB fills
' per-borehole log columns from the database using the column layout read by LoadSectionFormat or
' added through the column dialog, and SaveSectionFormat writes that layout back. Panning, zooming
' and scale changes only alter shared view fields and invalidate the panel, so screen drawing
' happens in the Paint handler.
Imports System.Globalization

Public Class Section
    ''' <summary>
    ''' Number of columns in the current layout; LoadSectionFormat, the add-column button and a
    ''' failed load in Load keep it equal to the upper bound of SectionColumns, which is used from
    ''' index 1.
    ''' </summary>
    Private ColumnCount As Long
    ''' <summary>
    ''' Column layout, 1-based with element 0 unused; ReloadFromDB fills each element's Froms, Tos
    ''' and Field1 arrays for one borehole at a time.
    ''' </summary>
    Private SectionColumns() As Column
    ''' <summary>
    ''' True until the first paint has gathered the trace extents; that paint then calls
    ''' ZoomToExtents and clears it.
    ''' </summary>
    Private FirstDraw As Boolean = True
    Private ColArrayList As New List(Of Column)
    ''' <summary>
    ''' Set when a column is added; FormClosing then offers to save the layout file.
    ''' </summary>
    Private SectionFormatChanged As Boolean
    ''' <summary>
    ''' Set only by dragging in move-paper mode; FormClosing then offers to write the new position
    ''' and scales to the Sections table.
    ''' </summary>
    Private SectionPositionChanged As Boolean
    ''' <summary>
    ''' Boreholes whose collars fall inside the section's width polygon, filled 1-based in Load and
    ''' read by drawing, printing and ReloadFromDB.
    ''' </summary>
    Public SectionBHs As New BoreholeMapLayer
    ''' <summary>
    ''' Factor each zoom button applies to the working scales; zooming in turns a scale of 1000 into
    ''' about 666.7.
    ''' </summary>
    Private ZoomScaleFactor As Double = 1.5
    Private SectionNameName As String
    ''' <summary>
    ''' Three points defining the section plane: both ends of the section line at z 0, and the far
    ''' end again at z 1000.
    ''' </summary>
    Private Sx1 As Double, Sx2 As Double, Sx3 As Double, Sy1 As Double, Sy2 As Double, Sy3 As Double, Sz1 As Double, Sz2 As Double, Sz3 As Double
    ''' <summary>
    ''' Plane coefficients A, B, C and D built in Load and passed to every projection of collars,
    ''' traces and description points.
    ''' </summary>
    Private SectionPlane As VGBPlane
    Private SectionIndex As Long
    Private PanMode As Boolean
    Private MouseDownX As Double
    Private MouseDownY As Double
    Private MapFileName As String
    Dim CentreX As Double
    Dim CentreY As Double
    Dim CentreZ As Double
    ''' <summary>
    ''' Bounds of the projected traces, reset on every paint; the x pair uses projected x and the y
    ''' pair uses projected z, the elevation.
    ''' </summary>
    Dim MinX As Double
    Dim MinY As Double
    Dim MaxX As Double
    Dim MaxY As Double
    Dim MinZ As Double
    Dim MaxZ As Double
    Dim FormCentreX As Double
    Dim FormCentreY As Double
    Dim FormCentreZ As Double
    ''' <summary>
    ''' World coordinates shown at the panel's top-left corner; ScaleX and ScaleY measure from here,
    ''' and panning and zooming move it.
    ''' </summary>
    Dim TopLeftX As Double
    Dim TopleftY As Double
    ''' <summary>
    ''' Horizontal stretch from the section bearing; it multiplies screen and page x and divides
    ''' drag and offset distances.
    ''' </summary>
    Dim xStretch As Double
    Dim PrintSettingsChanged = True
    ''' <summary>
    ''' Working display scales in world units per metre of screen. They start from the section's
    ''' scale and change with zooming, unlike CurrentSection.xScale and yScale, which the page, the
    ''' scale boxes and the paper frame use.
    ''' </summary>
    Dim xScale As Double
    Dim yScale As Double
    ''' <summary>
    ''' Ratio of the section's horizontal to vertical scale; 1000 and 200 give 5, so ScaleY
    ''' stretches elevation differences five times.
    ''' </summary>
    Dim VerticalExaggeration As Double
    Dim CurrentSection As MapSection
    Private SmallMapFont As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
    Private SmallMapFontHighlight As New Font("Arial", 8, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
    Private SectionFont As New Font("Arial", 7, FontStyle.Italic, GraphicsUnit.Point)
    ''' <summary>
    ''' Screen resolution captured from the paint Graphics; the mouse handlers reuse it to turn
    ''' pixel drags into world distances.
    ''' </summary>
    Dim dpiX As Double
    Dim dpiY As Double
    Dim PrintDpiX As Double
    Dim PrintDpiY As Double
    ''' <summary>
    ''' Paper size and margins in millimetres, recomputed by RedrawSection when the paper frame is
    ''' shown; PrintPage declares locals of its own with these names.
    ''' </summary>
    Dim PageWidth As Single
    Dim PageHeight As Single
    Dim LeftMargin As Single
    Dim RightMargin As Single
    Dim TopMargin As Single
    Dim BottomMargin As Single
    ''' <summary>
    ''' Paper height in metres, used in Load to derive the starting working scales.
    ''' </summary>
    Dim PageHeightMetres
    ''' <summary>
    ''' Panel size in metres, taking 96 pixels per inch: 960 pixels gives 960/96*25.4/1000 = 0.254.
    ''' </summary>
    Dim PanelHeight
    Dim PanelWidth

    ''' <summary>
    ''' Setting the name also sets the window caption; Load matches this name against BHSections, so
    ''' it must be set before the form loads.
    ''' </summary>
    Public Property SectionName As String
        Get
            Return SectionNameName
        End Get
        Set(value As String)
            SectionNameName = value
            Me.Text = value
        End Set
    End Property

    Private Sub Section_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' Runs two separate prompts on close, one for the column layout and one for a dragged paper
    ''' position.
    ''' </summary>
    Private Sub Section_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If SectionFormatChanged Then
            If MsgBox("Section Position Changed. Would you like to save the changes?", MsgBoxStyle.YesNo, "Section Format") = MsgBoxResult.Yes Then
                SaveSectionFormat(SectionFormatFile)
            End If
        End If
        If SectionPositionChanged Then
            If MsgBox("Section Position Changed. " & vbCr & "Would you like to save changes?", MsgBoxStyle.YesNo, "Section Format") = MsgBoxResult.Yes Then
                Dim SQLString As String
                Dim NewTopElevation As Double
                Dim NewLeftOffset As Double
                Dim Answer As String
                ' Each prompt defaults to the current value rounded to one decimal; blank input
                ' keeps the current value and any other text goes through CDbl.
                Answer = InputBox("New Top Elevation : ", "Section Position", FormatFixed(CurrentSection.TopElevation, 1))
                NewTopElevation = If(Answer.Trim() = "", CurrentSection.TopElevation, CDbl(Answer))
                Answer = InputBox("New Left Offset : ", "Section Position", FormatFixed(CurrentSection.LeftOffset, 1))
                NewLeftOffset = If(Answer.Trim() = "", CurrentSection.LeftOffset, CDbl(Answer))
                ' Four separate updates write top elevation, left offset and both scales to the
                ' row whose SectionName matches; single quotes in the name are doubled to fit
                ' inside the quoted literal.
                SQLString = "UPDATE Sections SET TopElevation = " & NewTopElevation & " WHERE SectionName = '" & Replace(CurrentSection.SectionName, "'", "''") & "';"
                ExecuteSQL(SQLString, True, False, Nothing, Nothing)
                SQLString = "UPDATE Sections SET LeftOffset = " & NewLeftOffset & " WHERE SectionName = '" & Replace(CurrentSection.SectionName, "'", "''") & "';"
                ExecuteSQL(SQLString, True, False, Nothing, Nothing)
                SQLString = "UPDATE Sections SET xScale = " & CurrentSection.xScale & " WHERE SectionName = '" & Replace(CurrentSection.SectionName, "'", "''") & "';"
                ExecuteSQL(SQLString, True, False, Nothing, Nothing)
                SQLString = "UPDATE Sections SET yScale = " & CurrentSection.yScale & " WHERE SectionName = '" & Replace(CurrentSection.SectionName, "'", "''") & "';"
                ExecuteSQL(SQLString, True, False, Nothing, Nothing)
                ' Reloads the main map's borehole data once the Sections row has changed.
                frmMap.ReloadBoreholeData()
            End If
        End If
    End Sub

    Private Sub Section_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
    End Sub

    ''' <summary>
    ''' Sets up the view once: locates the section, derives the plane and borehole subset, sets the
    ''' scales and view origin, loads the column layout, then requests a paint. An exception goes to
    ''' FormatError and leaves the remaining setup undone.
    ''' </summary>
    Private Sub Section_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Long
            'Find which section is to be drawn
            For i = 1 To UBound(BHSections)
                ' The first match from index 1 wins; if no name matches, SectionIndex keeps its
                ' value, 0 on a new form, and element 0 becomes CurrentSection.
                If BHSections(i).SectionName = SectionNameName Then
                    SectionIndex = i
                    Exit For
                End If

            Next

            'Set scale factor
            CurrentSection = BHSections(SectionIndex)

            'Get Section info
            Sx1 = CurrentSection.x1
            Sy1 = CurrentSection.y1
            Sz1 = 0
            Sx2 = CurrentSection.x2
            Sy2 = CurrentSection.y2
            Sz2 = 0
            Sx3 = CurrentSection.x2
            Sy3 = CurrentSection.y2
            ' Putting the third point 1000 above the second makes the plane vertical through the
            ' section line.
            Sz3 = 1000

            'Calculate the section plane
            SectionPlane.A = Sy1 * (Sz2 - Sz3) + Sy2 * (Sz3 - Sz1) + Sy3 * (Sz1 - Sz2)
            ' Plane through three points in determinant form, A*x + B*y + C*z + D = 0. With z
            ' values 0, 0 and 1000 it reduces to A = 1000(y2 - y1), B = 1000(x1 - x2), C = 0 and D
            ' = 1000(x2*y1 - x1*y2); ends (0,0) and (100,0) give B = -100000 and the rest 0, the
            ' plane y = 0.
            SectionPlane.B = Sz1 * (Sx2 - Sx3) + Sz2 * (Sx3 - Sx1) + Sz3 * (Sx1 - Sx2)
            SectionPlane.C = Sx1 * (Sy2 - Sy3) + Sx2 * (Sy3 - Sy1) + Sx3 * (Sy1 - Sy2)
            SectionPlane.D = -(Sx1 * (Sy2 * Sz3 - Sy3 * Sz2) + Sx2 * (Sy3 * Sz1 - Sy1 * Sz3) + Sx3 * (Sy1 * Sz2 - Sy2 * Sz1))

            'Create Section Area polygon
            Dim TempPoint As MapPoint = Nothing
            ' Polygon uses indexes 1 to 5 in the order P1, P2, P4, P3 and back to P1, closing the
            ' ring; index 0 stays at its default.
            Dim SectionAreaPolygon(5) As MapPoint
            SectionAreaPolygon(1).x = CurrentSection.WidthPolygon.P1.x
            SectionAreaPolygon(2).x = CurrentSection.WidthPolygon.P2.x
            SectionAreaPolygon(3).x = CurrentSection.WidthPolygon.P4.x
            SectionAreaPolygon(4).x = CurrentSection.WidthPolygon.P3.x
            SectionAreaPolygon(5).x = CurrentSection.WidthPolygon.P1.x

            SectionAreaPolygon(1).y = CurrentSection.WidthPolygon.P1.y
            SectionAreaPolygon(2).y = CurrentSection.WidthPolygon.P2.y
            SectionAreaPolygon(3).y = CurrentSection.WidthPolygon.P4.y
            SectionAreaPolygon(4).y = CurrentSection.WidthPolygon.P3.y
            SectionAreaPolygon(5).y = CurrentSection.WidthPolygon.P1.y

            SectionAreaPolygon(1).z = CurrentSection.WidthPolygon.P1.z
            SectionAreaPolygon(2).z = CurrentSection.WidthPolygon.P2.z
            SectionAreaPolygon(3).z = CurrentSection.WidthPolygon.P4.z
            SectionAreaPolygon(4).z = CurrentSection.WidthPolygon.P3.z
            SectionAreaPolygon(5).z = CurrentSection.WidthPolygon.P1.z
            'Find boreholes running through the section  
            Dim j As Long = 0

            ' Only each borehole's collar position is tested, so a hole collared outside the
            ' polygon is left out even if its trace crosses it.
            For i = 1 To UBound(BoreholeLayer.Boreholes)

                TempPoint.x = BoreholeLayer.Boreholes(i).x
                TempPoint.y = BoreholeLayer.Boreholes(i).y
                TempPoint.z = BoreholeLayer.Boreholes(i).z
                If IsPointInPolygon(TempPoint, SectionAreaPolygon) Then
                    j += 1
                    ' Grows the 1-based array by one per hit, so its upper bound equals the number
                    ' of boreholes found.
                    ReDim Preserve SectionBHs.Boreholes(j)
                    SectionBHs.Boreholes(j) = New BoreholeTrace
                    SectionBHs.Boreholes(j) = BoreholeLayer.Boreholes(i)
                End If
            Next

            ' A bearing whose SinD is 0.5 gives xStretch 2; a SinD of 1 leaves x unchanged.
            xStretch = 1 / SinD(CurrentSection.SectionBearing)
            ' PaperSize is in hundredths of an inch, so /100*25.4 gives millimetres: 1169 gives
            ' about 296.9 mm and PageHeightMetres about 0.297.
            PageHeight = PrintDocument1.DefaultPageSettings.PaperSize.Height / 100 * 25.4
            PageHeightMetres = PageHeight / 1000
            PanelHeight = Panel1.Height / 96 * 25.4 / 1000
            PanelWidth = Panel1.Width / 96 * 25.4 / 1000

            'Calculate x Scale 
            xScale = CurrentSection.xScale / PageHeightMetres
            ' Both working scales divide the section's horizontal scale by the paper height in
            ' metres; 1000 over 0.297 gives about 3368.
            yScale = CurrentSection.xScale / PageHeightMetres
            'Page Height / Y Scale  = Screen Height / ( Screen Height . yScale / DpiY / 0.0254 )

            TopleftY = CurrentSection.TopElevation
            ' The left offset runs along the section, so it is divided by xStretch before being
            ' added to the x of the section start.
            TopLeftX = CurrentSection.x1 + CurrentSection.LeftOffset / xStretch
            xStretch = 1 / SinD(CurrentSection.SectionBearing)
            PrintDocument1.DocumentName = CurrentSection.SectionName
            AddScalesAsItems(cboXScale)
            AddScalesAsItems(cboYScale)
            ' Setting the text raises TextChanged, which parses the value back into CurrentSection
            ' and recomputes VerticalExaggeration before the first paint.
            cboXScale.Text = "1:" & CurrentSection.xScale
            cboYScale.Text = "1:" & CurrentSection.yScale

            VerticalExaggeration = CurrentSection.xScale / CurrentSection.yScale

            ' A failed load resets the layout to no columns; with no format file name the layout
            ' is left as it is.
            If SectionFormatFile <> "" Then
                If Not LoadSectionFormat(SectionFormatFile) Then
                    ColumnCount = 0
                    ReDim SectionColumns(0)
                End If
            End If

            ' Move-paper is offered only while the paper frame is shown, the same rule
            ' butPlotExtents_Click applies.
            If butPlotExtents.Checked = True Then
                butMovePaper.Visible = True
            Else
                butMovePaper.Visible = False
            End If
            Panel1.Invalidate()
        Catch ex As Exception
            FormatError(ex, "", False, 0)

        End Try
    End Sub

    ''' <summary>
    ''' World x to panel pixels: offset from TopLeftX, divided by the scale for metres on screen,
    ''' times dpi/0.0254 for pixels, times xStretch. A point 100 units right of TopLeftX at scale
    ''' 500, 96 dpi and stretch 1 lands at 0.2/0.0254*96, about 756 pixels.
    ''' </summary>
    Private Function ScaleX(ByVal inx As Double) As Double

        Return (inx - TopLeftX) / xScale * dpiX / 0.0254 * xStretch

    End Function

    ''' <summary>
    ''' Elevation to panel pixels, negated so higher elevations appear higher and multiplied by
    ''' VerticalExaggeration. A point 10 below TopleftY at scale 1000, 96 dpi and exaggeration 5
    ''' lands about 189 pixels down.
    ''' </summary>
    Private Function ScaleY(ByVal iny As Double) As Double

        Return -((iny - TopleftY) / yScale * dpiY / 0.0254 * VerticalExaggeration)

    End Function
    ''' <summary>
    ''' Paints the whole panel: optional paper frame, grid and labels, projected boreholes and
    ''' traces, description text, then the offset and top labels. The bounds gathered here feed
    ''' ZoomToExtents on the first paint and the zoom-to-extents button later.
    ''' </summary>
    Private Sub RedrawSection(ByVal g As Graphics)

        ' Sentinels so the first projected point replaces both bounds of each pair.
        MaxX = -1.0E+30
        MaxY = -1.0E+30
        MinX = 1.0E+30
        MinY = 1.0E+30

        Try
            Dim n10Exp As Integer
            Dim n10AttenuatedExp As Integer
            Dim xExponent
            Dim yExponent
            Dim i As Integer
            Dim j As Integer
            ' With the paper frame shown, draws the whole sheet in light grey and the area inside
            ' the margins in white, both anchored at the section start plus LeftOffset and at
            ' TopElevation.
            If butPlotExtents.Checked = True Then
                ' Clear Everything
                g.Clear(Color.AliceBlue)
                ' Translate world to screen coordinates
                PageWidth = PrintDocument1.DefaultPageSettings.PaperSize.Width / 100 * 25.4
                PageHeight = PrintDocument1.DefaultPageSettings.PaperSize.Height / 100 * 25.4
                ' Landscape swaps paper width and height.
                If PrintDocument1.DefaultPageSettings.Landscape Then
                    PageHeight = PrintDocument1.DefaultPageSettings.PaperSize.Width / 100 * 25.4
                    PageWidth = PrintDocument1.DefaultPageSettings.PaperSize.Height / 100 * 25.4
                End If

                ' Margins are in hundredths of an inch like PaperSize and are converted to
                ' millimetres; /1000 later gives metres of paper, and multiplying by the section
                ' scale gives ground distance.
                LeftMargin = PrintDocument1.DefaultPageSettings.Margins.Left / 100 * 25.4
                RightMargin = PrintDocument1.DefaultPageSettings.Margins.Right / 100 * 25.4
                TopMargin = PrintDocument1.DefaultPageSettings.Margins.Top / 100 * 25.4
                BottomMargin = PrintDocument1.DefaultPageSettings.Margins.Bottom / 100 * 25.4
                Dim MapExtents(3) As PointF
                ' The sheet's outer corner sits a left and top margin beyond the printable corner;
                ' a 25 mm margin at 1:1000 is 25 ground units.
                MapExtents(0).X = ScaleX(CurrentSection.x1 + CurrentSection.LeftOffset - LeftMargin / 1000 * CurrentSection.xScale / xStretch)
                MapExtents(0).Y = ScaleY(CurrentSection.TopElevation + TopMargin / 1000 * CurrentSection.yScale)

                MapExtents(1).X = ScaleX(CurrentSection.x1 + CurrentSection.LeftOffset + (PageWidth - LeftMargin) / 1000 * CurrentSection.xScale / xStretch)
                MapExtents(1).Y = MapExtents(0).Y

                MapExtents(2).X = MapExtents(1).X
                MapExtents(2).Y = ScaleY(CurrentSection.TopElevation - (PageHeight - TopMargin) / 1000 * CurrentSection.yScale)

                MapExtents(3).X = MapExtents(0).X

                MapExtents(3).X = MapExtents(0).X
                MapExtents(3).Y = MapExtents(2).Y

                g.FillPolygon(Brushes.LightGray, MapExtents)
                ' DrawLines needs the first point repeated to close the outline; the array then
                ' shrinks back to four so the next FillPolygon gets a plain quadrilateral.
                ReDim Preserve MapExtents(4)
                MapExtents(4).X = MapExtents(0).X
                MapExtents(4).Y = MapExtents(0).Y
                g.DrawLines(Pens.Gray, MapExtents)
                ReDim Preserve MapExtents(3)
                ' Printable area runs from the section start plus LeftOffset across the paper
                ' width minus both margins, and down the paper height minus both margins.
                MapExtents(0).X = ScaleX(CurrentSection.x1 + CurrentSection.LeftOffset)
                MapExtents(0).Y = ScaleY(CurrentSection.TopElevation)

                MapExtents(1).X = ScaleX(CurrentSection.x1 + CurrentSection.LeftOffset + (PageWidth - RightMargin - LeftMargin) / 1000 * CurrentSection.xScale / xStretch)
                MapExtents(1).Y = MapExtents(0).Y

                MapExtents(2).X = MapExtents(1).X
                MapExtents(2).Y = ScaleY(CurrentSection.TopElevation - (PageHeight - BottomMargin - TopMargin) / 1000 * CurrentSection.yScale)

                MapExtents(3).X = MapExtents(0).X
                MapExtents(3).Y = MapExtents(2).Y

                g.FillPolygon(Brushes.White, MapExtents)
                ReDim Preserve MapExtents(4)
                MapExtents(4).X = MapExtents(0).X
                MapExtents(4).Y = MapExtents(0).Y
                g.DrawLines(Pens.Gray, MapExtents)
                ReDim Preserve MapExtents(3)
            Else
                g.Clear(Color.White)
            End If
            'Calculate x Scale 
            dpiX = g.DpiX
            ' Captured on each paint; ScaleX, ScaleY and the mouse handlers rely on these values.
            dpiY = g.DpiY
            'Page Width / X Scale  = Screen Width / ( Screen Width . xScale / DpiX / 0.0254 )
            'Page Height / Y Scale  = Screen Height / ( Screen Height . yScale / DpiY / 0.0254 )

            'Calculate scale gradation
            xExponent = Int(Math.Log(xScale, 10))
            ' Grid spacing is a fifth of the largest power of ten not above the working scale:
            ' scale 3368 gives exponent 3 and spacing 200. The x loop starts at the first multiple
            ' of the spacing above TopLeftX, 1234 giving 1400, and ends where the form width in
            ' world units runs out.
            n10Exp = 10 ^ xExponent / 5
            yExponent = Int(Math.Log(yScale, 10))
            n10AttenuatedExp = 10 ^ yExponent / 5

            'Draw X Scale
            For i = CInt((Int(TopLeftX / n10Exp) + 1) * n10Exp) To CInt(TopLeftX + Me.Width / dpiX * 0.0254 * xScale) Step n10Exp
                ' Tic
                g.DrawLine(Pens.Silver, CSng(ScaleX(i)), 0, CSng(ScaleX(i)), Me.Height)
                ' Each x label is written one character per line down its grid line, so 1400
                ' appears as four stacked digits.
                For j = 1 To Len(i.ToString)
                    g.DrawString(Mid(i.ToString, j, 1), SmallMapFont, Brushes.Silver, ScaleX(i), j * (SmallMapFont.Height - 2))
                Next j
            Next

            ' Elevation lines run downward with a negative step from the first multiple above
            ' TopleftY to the elevation at the form's bottom edge.
            For i = CInt((Int(TopleftY / n10AttenuatedExp) + 1) * n10AttenuatedExp) To CInt(TopleftY - Me.Height / dpiY * 0.0254 * yScale / VerticalExaggeration) Step -n10AttenuatedExp
                ' Tic
                g.DrawLine(Pens.Silver, 0, CSng(ScaleY(i)), Me.Width, CSng(ScaleY(i)))
                g.DrawString(i, SmallMapFont, Brushes.Silver, 0, ScaleY(i))
            Next


            Try
                Dim p2D As MapPoint = Nothing
                Dim p3D As MapPoint = Nothing
                Dim PL3D() As MapPoint
                Dim PL2D() As MapPoint
                ' The Try wraps the whole loop, so one exception ends it for all later boreholes
                ' and, on the first paint, also skips the zoom to extents.
                For i = 1 To UBound(SectionBHs.Boreholes)
                    PL3D = Nothing
                    p2D.x = SectionBHs.Boreholes(i).x
                    p2D.y = SectionBHs.Boreholes(i).y
                    p2D.z = SectionBHs.Boreholes(i).z
                    ' The collar is projected onto the plane and drawn as a 4-pixel dot with its
                    ' HoleID rotated beside it.
                    p3D = ProjectPointOntoPlane(p2D, SectionPlane)
                    p3D.Label = SectionBHs.Boreholes(i).HoleID
                    p3D.Colour = SectionBHs.Boreholes(i).Colour
                    DrawPointWithLabel(p3D, g, 4, False)
                    ' Down-hole points go into a fresh 1-based list, since PL3D is reset to
                    ' Nothing for each borehole.
                    For j = 1 To UBound(SectionBHs.Boreholes(i).DHPoints)
                        ReDim Preserve PL3D(j)
                        PL3D(j).x = SectionBHs.Boreholes(i).DHPoints(j).x
                        PL3D(j).y = SectionBHs.Boreholes(i).DHPoints(j).y
                        PL3D(j).z = SectionBHs.Boreholes(i).DHPoints(j).z
                    Next

                    PL2D = ProjectLineOntoPlane(PL3D, SectionPlane)
                    DrawLineOfPoints(PL2D, Color.BlueViolet, g)
                    For j = 1 To UBound(SectionBHs.Boreholes(i).DHPoints)
                        ' Bounds use the projected x and z of each trace point; the collar dot is
                        ' not included.
                        If PL2D(j).z > MaxY Then MaxY = PL2D(j).z
                        If PL2D(j).x > MaxX Then MaxX = PL2D(j).x
                        If PL2D(j).x < MinX Then MinX = PL2D(j).x
                        If PL2D(j).z < MinY Then MinY = PL2D(j).z
                    Next

                Next
                'Set Area to show whole section
                If FirstDraw Then
                    ' ZoomToExtents only changes the view fields; the grid and traces already
                    ' drawn in this pass used the earlier view.
                    FirstDraw = False
                    ZoomToExtents()
                End If

            Catch ex As Exception

            End Try

            'Draw the description columns
            Try
                ' Only columns typed Description are drawn on screen; LogColumns come from
                ' ReloadFromDB, and any failure silently ends the remaining columns.
                For i = 1 To UBound(SectionBHs.Boreholes)
                    For j = 1 To UBound(SectionBHs.Boreholes(i).LogColumns)
                        If SectionBHs.Boreholes(i).LogColumns(j).type = "Description" Then
                            DrawDescriptionColumn(g, SectionBHs.Boreholes(i), SectionBHs.Boreholes(i).LogColumns(j))
                        End If
                    Next
                Next

            Catch ex As Exception

            End Try
            ' Shows the paper position, which move-paper dragging changes.
            lblLeftOffset.Text = "Left : " & FormatFixed(CurrentSection.LeftOffset, 2)
            lblTopElevation.Text = "Top : " & FormatFixed(CurrentSection.TopElevation, 2)
        Catch ex As Exception
            FormatError(ex, "", False, 0)

        End Try
    End Sub
    ''' <summary>
    ''' Writes each interval's Field1 text at the point halfway down the interval, so from 2 and to
    ''' 4 give depth 3. GetDownHolePoint receives the trace and that depth, and the returned point
    ''' is projected like the traces. Errors end the loop silently.
    ''' </summary>
    Private Sub DrawDescriptionColumn(ByVal g As Graphics, ByVal BHTrace As BoreholeTrace, ByVal Col As Column)
        Try
            Dim k As Long
            For k = 1 To UBound(Col.Froms)
                Dim p As MapPoint = modDesurveyBoreholes.GetDownHolePoint(BHTrace, (Col.Froms(k) + Col.Tos(k)) / 2)
                p = ProjectPointOntoPlane(p, SectionPlane)
                g.DrawString(Col.Field1(k), SmallMapFont, Brushes.Black, ScaleX(p.x), ScaleY(p.z))
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Joins consecutive points 1 to UBound, so fewer than two points draws nothing; segments use
    ''' the stock Blue pen.
    ''' </summary>
    Private Sub DrawLineOfPoints(InLine() As MapPoint, Colour As Color, ByVal g As Graphics)

        Dim i As Long
        Dim p As New Pen(Colour)


        For i = 1 To UBound(InLine) - 1

            g.DrawLine(Pens.Blue, CSng(ScaleX(InLine(i).x)), CSng(ScaleY(InLine(i).z)), CSng(ScaleX(InLine(i + 1).x)), CSng(ScaleY(InLine(i + 1).z)))

        Next

    End Sub
    ''' <summary>
    ''' Page counterpart of DrawLineOfPoints, placing each segment with PScaleX and PScaleY.
    ''' </summary>
    Private Sub PrintLineOfPoints(InLine() As MapPoint, Colour As Color, ByVal g As Graphics)

        Dim i As Long
        Dim p As New Pen(Colour)


        For i = 1 To UBound(InLine) - 1

            g.DrawLine(Pens.Blue, PScaleX(InLine(i).x), PScaleY(InLine(i).z), PScaleX(InLine(i + 1).x), PScaleY(InLine(i + 1).z))

        Next

    End Sub
    Private Sub DrawPointWithLabel(ByVal point As MapPoint, ByVal g As Graphics, ByVal size As Long, ByVal highlight As Boolean)
        ' Square of the given size centred on the point; the Double coordinates are converted to
        ' Integer for the Rectangle.
        Dim Rectan As Rectangle = New Rectangle((ScaleX(point.x) - size / 2), ScaleY(point.z) - size / 2, size, size)
        Dim Brush As SolidBrush = New SolidBrush(point.Colour)
        Dim MyPen As Pen = New Pen(point.Colour)
        MyPen.Color = point.Colour
        MyPen.Width = 1
        g.DrawEllipse(MyPen, Rectan)
        g.FillEllipse(Brush, Rectan)
        ' Highlighted labels are bold, underlined and red to the right of the dot; others are
        ' drawn rotated -90 in the point's colour just up and left of it.
        If highlight Then
            g.DrawString(point.Label, SmallMapFontHighlight, Brushes.Red, ScaleX(point.x) + size, ScaleY(point.z) - SmallMapFontHighlight.Height / 2)
        Else
            DrawRotatedString(g, SmallMapFont, Brush, ScaleX(point.x) - size, ScaleY(point.z) - size, -90, point.Label)
        End If
        ' The brush and pen are created per point and released here.
        Brush.Dispose()
        MyPen.Dispose()
    End Sub
    ''' <summary>
    ''' Page counterpart of DrawPointWithLabel, placing the dot and label with PScaleX and PScaleY.
    ''' </summary>
    Private Sub PrintPointWithLabel(ByVal point As MapPoint, ByVal g As Graphics, ByVal size As Long, ByVal highlight As Boolean)
        Dim Rectan As Rectangle = New Rectangle((PScaleX(point.x) - size / 2), PScaleY(point.z) - size / 2, size, size)
        Dim Brush As SolidBrush = New SolidBrush(point.Colour)
        Dim MyPen As Pen = New Pen(point.Colour)
        MyPen.Color = point.Colour
        MyPen.Width = 1
        g.DrawEllipse(MyPen, Rectan)
        g.FillEllipse(Brush, Rectan)
        If highlight Then
            g.DrawString(point.Label, SmallMapFontHighlight, Brushes.Red, PScaleX(point.x) + size, PScaleY(point.z) - SmallMapFontHighlight.Height / 2)
        Else
            DrawRotatedString(g, SmallMapFont, Brush, PScaleX(point.x) - size, PScaleY(point.z) - size, -90, point.Label)
        End If
        Brush.Dispose()
        MyPen.Dispose()
    End Sub

    ''' <summary>
    ''' Any button press starts a drag and MouseUp ends it.
    ''' </summary>
    Private Sub Panel1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown

        MouseDownX = e.X
        MouseDownY = e.Y
        PanMode = True
        Panel1.Invalidate()
    End Sub

    Private Sub Panel1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove

        ' The stored position moves to the current one after each step, so each event applies only
        ' the distance since the previous one.
        If PanMode = True Then

            If butMovePaper.Checked = False Then
                Dim MoveY As Double = MouseDownY - e.Y
                Dim MoveX As Double = MouseDownX - e.X
                ' Pixels to world: /dpi gives inches, *0.0254 metres, *xScale ground units,
                ' /xStretch along x. 96 pixels at 96 dpi, scale 1000 and stretch 1 moves 25.4
                ' units; dragging right lowers TopLeftX, so the drawing follows the cursor.
                TopLeftX += MoveX / dpiX * 0.0254 * xScale / xStretch
                TopleftY -= MoveY / dpiY * 0.0254 * yScale / VerticalExaggeration

                MouseDownX = e.X
                MouseDownY = e.Y
                Panel1.Invalidate()
            End If
            ' Move-paper drags reverse the sign and shift the section's LeftOffset and
            ' TopElevation instead of the view, so the paper frame follows the cursor over still
            ' data.
            If butMovePaper.Checked = True Then
                Dim MoveY As Double = -(MouseDownY - e.Y)
                Dim MoveX As Double = -(MouseDownX - e.X)
                CurrentSection.LeftOffset += MoveX / dpiX * 0.0254 * xScale / xStretch
                CurrentSection.TopElevation -= MoveY / dpiY * 0.0254 * yScale / VerticalExaggeration
                MouseDownX = e.X
                MouseDownY = e.Y
                Panel1.Invalidate()
                ' Read by FormClosing to offer writing the position back.
                SectionPositionChanged = True
            End If

        End If

    End Sub
    Private Sub Panel1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseUp

        PanMode = False

    End Sub
    ''' <summary>
    ''' All screen drawing goes through RedrawSection with the panel's Graphics.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

        RedrawSection(e.Graphics)

    End Sub
    Private Sub Panel1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Resize

        Panel1.Invalidate()

    End Sub
    ''' <summary>
    ''' Zoom in moves the top-left corner by an eighth of the visible width and a quarter of the
    ''' visible height, each divided by 1.5, then divides both scales by 1.5. Visible size uses
    ''' PanelWidth and PanelHeight from their last computation; 0.2 m at scale 1000 moves x by about
    ''' 16.7.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Zoom in
        TopLeftX += ((PanelWidth * xScale) / 8) / ZoomScaleFactor
        TopleftY -= ((PanelHeight * yScale) / 4) / ZoomScaleFactor
        xScale /= ZoomScaleFactor
        yScale /= ZoomScaleFactor
        Panel1.Invalidate()
    End Sub
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' Zoom out

        PanelHeight = Panel1.Height / 96 * 25.4 / 1000
        ' Zoom out refreshes the panel size, multiplies the scales, then applies the same shift
        ' using the new scales, so on an unchanged panel it reverses one zoom in: 666.7 back to
        ' 1000 moves x back by 16.7.
        PanelWidth = Panel1.Width / 96 * 25.4 / 1000
        xScale *= ZoomScaleFactor
        yScale *= ZoomScaleFactor
        TopLeftX -= ((PanelWidth * xScale) / 8) / ZoomScaleFactor
        TopleftY += ((PanelHeight * yScale) / 4) / ZoomScaleFactor
        Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' Shows the section print setup dialog, then the standard page setup dialog; cancelling the
    ''' second restores the margins held beforehand.
    ''' </summary>
    Private Sub PageSetupToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles PageSetupToolStripMenuItem.Click
        SectionPrintSetup.PrintDocument = PrintDocument1
        SectionPrintSetup.ShowDialog()
        Dim OldMargins As Printing.Margins = CType(PrintDocument1.DefaultPageSettings.Margins.Clone(), Printing.Margins)
        With PageSetupDialog1
            ' In metric regions the margins are converted from display units, hundredths of an
            ' inch, to tenths of a millimetre before the dialog gets them.
            If RegionInfo.CurrentRegion.IsMetric Then
                PrintDocument1.DefaultPageSettings.Margins = Printing.PrinterUnitConvert.Convert(PrintDocument1.DefaultPageSettings.Margins, Printing.PrinterUnit.Display, Printing.PrinterUnit.TenthsOfAMillimeter)
            End If
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With
        If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            PrintSettingsChanged = True
        Else
            ' Cancel puts back the clone taken before any conversion.
            PrintDocument1.DefaultPageSettings.Margins = OldMargins
        End If
        ' Refreshes the landscape page size; RedrawSection also recomputes it when the paper frame
        ' is shown.
        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            PageHeight = PrintDocument1.DefaultPageSettings.PaperSize.Width / 100 * 25.4
            PageWidth = PrintDocument1.DefaultPageSettings.PaperSize.Height / 100 * 25.4
        End If

        Panel1.Invalidate()
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        'Prints the currently displayed drawing
        Try
            ' Exceptions while printing are reported to the user.
            PrintDialog1.Document = PrintDocument1
            ' Printing raises PrintPage, which draws the page.
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDocument1.Print()
            Else
                'Cancel
            End If
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try


    End Sub


    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles butMovePaper.Click

    End Sub

    Private Sub cboXScale_Click(sender As Object, e As EventArgs) Handles cboXScale.Click


    End Sub

    Private Sub cboXScale_TextChanged(sender As Object, e As EventArgs) Handles cboXScale.TextChanged
        ' Mid from character 3 skips the "1:" prefix, so "1:500" gives 500; text with no number
        ' after the prefix gives 0 from Val.
        CurrentSection.xScale = Val(Mid(cboXScale.Text, 3))
        PrintSettingsChanged = True
        VerticalExaggeration = CurrentSection.xScale / CurrentSection.yScale
        Panel1.Invalidate()

    End Sub

    Private Sub cboYScale_TextChanged(sender As Object, e As EventArgs) Handles cboYScale.TextChanged
        CurrentSection.yScale = Val(Mid(cboYScale.Text, 3))
        PrintSettingsChanged = True
        VerticalExaggeration = CurrentSection.xScale / CurrentSection.yScale
        Panel1.Invalidate()

    End Sub

    ''' <summary>
    ''' Draws one page in points, 1/72 inch: grid, boreholes and traces, white masks over the
    ''' margins, two frames and a title block with both scales. Unlike the screen, placement comes
    ''' from the section's stored scales, LeftOffset and TopElevation through PScaleX and PScaleY,
    ''' though grid spacing still follows the working scales.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, p As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        PrintDocument1.DocumentName = CurrentSection.SectionName
        ' These locals hide the form fields of the same names within this method; PScaleX and
        ' PScaleY still read the fields last set by RedrawSection.
        Dim PageWidth As Single,
            PageHeight As Single,
              Outsideiou(4) As PointF,
            LeftMargin As Single,
            RightMargin As Single,
            TopMargin As Single,
            BottomMargin As Single
        Dim MapTitleFont, HeadingFont As Font
        'Printer's coordinates are 1/100 inch.
        MapTitleFont = New Font("Arial", 16, FontStyle.Bold, GraphicsUnit.Point)
        HeadingFont = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point)
        p.Graphics.PageUnit = GraphicsUnit.Point
        Dim printAttributes As Drawing.Printing.PageSettings = PrintDocument1.DefaultPageSettings
        ' Printable size in points is paper minus margins, less one point; landscape swaps which
        ' paper side feeds each dimension.
        PageHeight = GeneralFunctions.hInToPoint(printAttributes.PaperSize.Height - printAttributes.Margins.Top - printAttributes.Margins.Bottom) - 1

        'A4 portrait  300 will produce page 2339 X 1653 '1013 points
        PageWidth = GeneralFunctions.hInToPoint(printAttributes.PaperSize.Width - printAttributes.Margins.Left - printAttributes.Margins.Right) - 1

        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            PageWidth = GeneralFunctions.hInToPoint(printAttributes.PaperSize.Height - printAttributes.Margins.Top - printAttributes.Margins.Bottom) - 1

            PageHeight = GeneralFunctions.hInToPoint(printAttributes.PaperSize.Width - printAttributes.Margins.Left - printAttributes.Margins.Right) - 1

        End If

        'Get page Margins
        LeftMargin = GeneralFunctions.hInToPoint(printAttributes.Margins.Left)
        TopMargin = GeneralFunctions.hInToPoint(printAttributes.Margins.Top)
        RightMargin = GeneralFunctions.hInToPoint(printAttributes.Margins.Right)
        BottomMargin = GeneralFunctions.hInToPoint(printAttributes.Margins.Bottom)

        Dim PrintPen As Pen
        Dim GridPen As Pen
        PrintPen = New Pen(System.Drawing.Color.Black, 1)
        GridPen = New Pen(System.Drawing.Color.Black, 0.1)
        'Calculate scale gradation
        Dim n10Exp As Integer
        Dim n10AttenuatedExp As Integer
        Dim xExponent
        Dim yExponent
        Dim i As Integer
        Dim j As Integer

        xExponent = Int(Math.Log(xScale, 10))
        ' Page grid spacing is a hundredth of the largest power of ten not above the working
        ' scale, so 3368 gives 10. The x loop runs to 1.5 times the page width in world units;
        ' lines past the printable area fall under the margin masks or off the page.
        n10Exp = 10 ^ xExponent / 100
        yExponent = Int(Math.Log(yScale, 10))
        n10AttenuatedExp = 10 ^ yExponent / 100

        'Draw X Scale
        For i = CInt((Int(TopLeftX / n10Exp) + 1) * n10Exp) To CInt((TopLeftX + PointToM(PageWidth) * CurrentSection.xScale * xStretch) * 1.5) Step n10Exp
            ' Tic
            p.Graphics.DrawLine(Pens.Silver, PScaleX(i), TopMargin, PScaleX(i), PageHeight + TopMargin)
            ' Each x value is written rotated near the top frame and again near the bottom frame.
            PrintRotatedString(p.Graphics, SmallMapFont, Brushes.Black, PScaleX(i), TopMargin + 15, 90, i)
            PrintRotatedString(p.Graphics, SmallMapFont, Brushes.Black, PScaleX(i), TopMargin + PageHeight - 15, 270, i)
        Next

        For i = CInt((Int(TopleftY / n10AttenuatedExp) + 1) * n10AttenuatedExp) To CInt(TopleftY - PointToM(PageHeight) * CurrentSection.yScale * VerticalExaggeration * 1.5) Step -n10AttenuatedExp
            ' Tic
            p.Graphics.DrawLine(Pens.Silver, LeftMargin, PScaleY(i), PageWidth + LeftMargin, PScaleY(i))
            p.Graphics.DrawString(i, SmallMapFont, Brushes.Black, LeftMargin + 15, PScaleY(i))
            ' Right-hand labels are shifted left by their measured width so they end 15 points
            ' inside the frame.
            p.Graphics.DrawString(i, SmallMapFont, Brushes.Black, LeftMargin + PageWidth - 15 - p.Graphics.MeasureString(i, SmallMapFont).Width, PScaleY(i))
        Next


        Try
            Dim p2D As MapPoint = Nothing
            Dim p3D As MapPoint = Nothing
            Dim PL3D() As MapPoint
            Dim PL2D() As MapPoint
            For i = 1 To UBound(SectionBHs.Boreholes)
                ' Each borehole has its own Try here, so a failing borehole is skipped and the
                ' rest still print.
                Try
                PL3D = Nothing
                p2D.x = SectionBHs.Boreholes(i).x
                p2D.y = SectionBHs.Boreholes(i).y
                p2D.z = SectionBHs.Boreholes(i).z
                p3D = ProjectPointOntoPlane(p2D, SectionPlane)
                p3D.Label = SectionBHs.Boreholes(i).HoleID
                p3D.Colour = SectionBHs.Boreholes(i).Colour
                PrintPointWithLabel(p3D, p.Graphics, 4, False)
                For j = 1 To UBound(SectionBHs.Boreholes(i).DHPoints)
                    ReDim Preserve PL3D(j)
                    PL3D(j).x = SectionBHs.Boreholes(i).DHPoints(j).x
                    PL3D(j).y = SectionBHs.Boreholes(i).DHPoints(j).y
                    PL3D(j).z = SectionBHs.Boreholes(i).DHPoints(j).z
                Next

                PL2D = ProjectLineOntoPlane(PL3D, SectionPlane)
                PrintLineOfPoints(PL2D, Color.BlueViolet, p.Graphics)
                Catch ex As Exception
                End Try

            Next

            Dim myPen As System.Drawing.Pen = New System.Drawing.Pen(Drawing.Color.Black, 5)

            'Draw left
            Dim borderTopRectanle As System.Drawing.RectangleF = New System.Drawing.RectangleF(0.0F, 0.0F, LeftMargin + 10, PageHeight + TopMargin + BottomMargin)
            ' White rectangles over the left, top, right and bottom margins hide grid and traces
            ' drawn past the printable area, so they have to come after that drawing.
            p.Graphics.FillRectangle(System.Drawing.Brushes.White, borderTopRectanle)

            'Draw top
            borderTopRectanle.Height = TopMargin + 10
            borderTopRectanle.Width = PageWidth + LeftMargin + RightMargin
            p.Graphics.FillRectangle(System.Drawing.Brushes.White, borderTopRectanle)

            'Draw Right
            Dim borderRightRectanle As System.Drawing.RectangleF = New System.Drawing.RectangleF(PageWidth + LeftMargin, 0.0F, RightMargin, PageHeight + TopMargin + BottomMargin - 10)
            p.Graphics.FillRectangle(System.Drawing.Brushes.White, borderRightRectanle)

            'Draw Bottom
            Dim borderBottomRectanle As System.Drawing.RectangleF = New System.Drawing.RectangleF(0.0F, PageHeight + TopMargin - 10, PageWidth + LeftMargin + RightMargin, BottomMargin)
            p.Graphics.FillRectangle(System.Drawing.Brushes.White, borderBottomRectanle)

            ' Heavy outer frame on the printable area, then a thinner frame 10 points inside it.
            Dim rectan As New System.Drawing.Rectangle(CInt(LeftMargin), CInt(TopMargin), CInt(PageWidth), CInt(PageHeight))
            p.Graphics.DrawRectangle(myPen, rectan)

            myPen.Width = 2
            myPen.Color = Color.DarkSlateBlue

            Dim rectan2 As New System.Drawing.Rectangle(CInt(LeftMargin + 10), CInt(TopMargin + 10), CInt(PageWidth - 20), CInt(PageHeight - 20))
            p.Graphics.DrawRectangle(myPen, rectan2)

            ' Title block size is a fifteenth of the page; BlockHeight sets its width and
            ' BlockWidth its height, and its outer edges sit 10 points inside the bottom-right
            ' corner of the frame.
            Dim BlockHeight As Double = PageHeight / 15
            Dim BlockWidth As Double = PageWidth / 15

            Dim borderRightRectanle3 As System.Drawing.RectangleF = New System.Drawing.RectangleF(LeftMargin + PageWidth - BlockHeight - 30, TopMargin + PageHeight - BlockWidth - 30, BlockHeight + 20, BlockWidth + 20)
            p.Graphics.FillRectangle(System.Drawing.Brushes.White, borderRightRectanle3)

            Dim rectan4 As System.Drawing.Rectangle = New System.Drawing.Rectangle(LeftMargin + PageWidth - BlockHeight - 30, TopMargin + PageHeight - BlockWidth - 30, BlockHeight + 20, BlockWidth + 20)
            myPen.Color = Color.Black
            p.Graphics.DrawRectangle(myPen, rectan4)


            ' Section name and both scale lines are centred on the block and stacked by fractions
            ' of BlockWidth.
            p.Graphics.DrawString(CurrentSection.SectionName, MapTitleFont, System.Drawing.Brushes.Black, LeftMargin + PageWidth - BlockHeight / 2 - 20 - p.Graphics.MeasureString(CurrentSection.SectionName, MapTitleFont).Width / 2, TopMargin + PageHeight - BlockWidth * 0.98 - 20)
            p.Graphics.DrawString("Horizontal Scale 1:" & CurrentSection.xScale, HeadingFont, System.Drawing.Brushes.Black, LeftMargin + PageWidth - BlockHeight / 2 - 20 - p.Graphics.MeasureString("Horizontal Scale 1:" & CurrentSection.xScale, HeadingFont).Width / 2, TopMargin + PageHeight - BlockWidth * 0.8 - 20)
            p.Graphics.DrawString("Vertical Scale 1:" & CurrentSection.yScale, HeadingFont, System.Drawing.Brushes.Black, LeftMargin + PageWidth - BlockHeight / 2 - 20 - p.Graphics.MeasureString("Vertical Scale 1:" & CurrentSection.yScale, HeadingFont).Width / 2, TopMargin + PageHeight - BlockWidth * 0.72 - 20)

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

    End Sub


    ''' <summary>
    ''' Any exception here shows the printer message rather than going to FormatError.
    ''' </summary>
    Private Sub PrintPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        Try
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()

        Catch ex As Exception
            MsgBox("An error occurred while trying to load the document for Print Preview. Make sure you currently have access to a printer. A printer must be connected and accessible for Print Preview to work.", , Text)
        End Try

    End Sub
    ''' <summary>
    ''' World x to page points: offset from the section start plus LeftOffset, divided by the
    ''' section's scale for metres of paper, converted by MToPoint, stretched, then shifted by the
    ''' LeftMargin field.
    ''' </summary>
    Private Function PScaleX(ByVal inx As Double) As Single

        Return MToPoint((inx - CurrentSection.x1 - CurrentSection.LeftOffset) / CurrentSection.xScale) * xStretch + LeftMargin

    End Function

    ''' <summary>
    ''' Elevation to page points below TopElevation, negated so lower elevations go down the page
    ''' and shifted by the TopMargin field.
    ''' </summary>
    Private Function PScaleY(ByVal iny As Double) As Single

        Return -MToPoint((iny - CurrentSection.TopElevation) / CurrentSection.yScale) + TopMargin

    End Function

    ''' <summary>
    ''' Adds one column from the properties dialog to both ColArrayList and the 1-based
    ''' SectionColumns and marks the layout changed; a missing format file name is asked for so the
    ''' layout can later be saved.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        If SectionColumnProperties.ShowDialog = Windows.Forms.DialogResult.OK Then
            ColumnCount += 1
            Dim Cols As Column
            Cols = SectionColumnProperties.Column
            ColArrayList.Add(Cols)
            ReDim Preserve SectionColumns(ColumnCount)
            SectionColumns(ColumnCount) = Cols
            SectionFormatChanged = True
            For Each Col As Column In ColArrayList
            Next
            If SectionFormatFile = "" Then
                SectionFormatFile = InputBox("Enter the Format File Name")
            End If
        Else
            ' Cancel
        End If
    End Sub

    ''' <summary>
    ''' For each section borehole and each data column, reads that hole's rows from the column's
    ''' table, fills Froms, Tos and Field1, then gives the borehole its own column array in
    ''' LogColumns. Errors go to FormatError and stop the reload.
    ''' </summary>
    Private Sub ReloadFromDB()
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim MyConnection As New MyDBConnection
            Dim Command As Object
            Dim SQLString As String
            Dim Rt As Object
            Dim Interval As Intervals
            Dim i As Long
            Dim j As Long
            Dim k As Long
            Dim l As Integer
            Dim s1 As String
            Dim col() As Column
            Dim TempBoreholes() As BoreholeTrace
            With SectionBHs
                For i = 1 To UBound(SectionBHs.Boreholes)
                    ReDim SectionColumns(ColumnCount).Froms(0)
                    ReDim SectionColumns(ColumnCount).Tos(0)
                    ReDim SectionColumns(ColumnCount).Field1(0)
                    ' Gives the borehole ColumnCount new log columns; the whole array is replaced
                    ' at the end of this iteration.
                    For j = 1 To ColumnCount
                        ReDim Preserve SectionBHs.Boreholes(i).LogColumns(j)
                        SectionBHs.Boreholes(i).LogColumns(j) = New Column
                    Next

                    Command = MyConnection.Connection.CreateCommand()
                    For j = 1 To UBound(SectionColumns)

                        k = 0
                        ' Only these four column types read data; other columns keep whatever
                        ' arrays they already hold.
                        If (SectionColumns(j).type = "Description") Or (SectionColumns(j).type = "Bar Graph") Or (SectionColumns(j).type = "Composite") Or (SectionColumns(j).type = "Line Graph") Then
                            ' Runs when the field exists in the table, or when the field is * and
                            ' the table exists.
                            If CheckIfFieldExists(SectionColumns(j).Table, SectionColumns(j).Field) Or (CheckIfTableExists(SectionColumns(j).Table) And (SectionColumns(j).Field = "*")) Then
                                'Columns with only a single value over depth
                                If IsDepthTable(SectionColumns(j).Table) Then
                                    SectionColumns(j).IsPointDepth = True
                                Else
                                    SectionColumns(j).IsPointDepth = False
                                End If

                                ' With * every field is selected; point-depth tables select only
                                ' from-depth and the field, interval tables also to-depth.
                                If SectionColumns(j).Field = "*" Then
                                    s1 = " * "
                                Else
                                    s1 = " " & SectionColumns(j).Table & "." & fPar(DepthFromFieldName) & "," & SectionColumns(j).Table & "." & SectionColumns(j).Field & "," & SectionColumns(j).Table & "." & fPar(DepthToFieldName)
                                    If SectionColumns(j).IsPointDepth Then
                                        s1 = " " & SectionColumns(j).Table & "." & fPar(DepthFromFieldName) & "," & SectionColumns(j).Table & "." & SectionColumns(j).Field & " "
                                    End If
                                End If


                                ' Rows are limited to this hole and project, quotes doubled, and
                                ' ordered by from-depth so intervals come out in depth order.
                                SQLString = "SELECT " & s1 & " FROM " & SectionColumns(j).Table & " WHERE " & SectionColumns(j).Table & "." & fPar(BoreholeFieldName) & " = '" & Replace(SectionBHs.Boreholes(i).HoleID, "'", "''") & "' AND " & SectionColumns(j).Table & "." & fPar(ProjectFieldName) & " = '" & Replace(SectionBHs.Boreholes(i).Project, "'", "''") & "' ORDER BY " & SectionColumns(j).Table & "." & fPar(DepthFromFieldName) & " "

                                With Command
                                    .CommandText = SQLString

                                    Rt = .ExecuteReader

                                    ' k counts rows from 1 and each row grows the three arrays, so
                                    ' afterwards their upper bound equals the row count.
                                    While (Rt.Read = True)
                                        k += 1
                                        ReDim Preserve SectionColumns(j).Froms(k)
                                        ReDim Preserve SectionColumns(j).Tos(k)
                                        ReDim Preserve SectionColumns(j).Field1(k)
                                        For l = 0 To (Rt.VisibleFieldCount - 1)
                                            If Rt.GetName(l) = DepthFromFieldName Then
                                                SectionColumns(j).Froms(k) = Rt(l)
                                            End If
                                            If Rt.GetName(l) = SectionColumns(j).Field Then
                                                SectionColumns(j).Field1(k) = Rt(l).ToString

                                            End If
                                            ' With LogScale the value becomes its natural log, 100
                                            ' giving about 4.605; zero, negative or failing values
                                            ' become Nothing.
                                            If SectionColumns(j).LogScale AndAlso Rt.GetName(l) = SectionColumns(j).Field Then
                                                Try
                                                    If Val(SectionColumns(j).Field1(k)) > 0 Then
                                                        SectionColumns(j).Field1(k) = Math.Log(Val(SectionColumns(j).Field1(k)))
                                                    Else
                                                        SectionColumns(j).Field1(k) = Nothing
                                                    End If
                                                Catch ex As Exception
                                                    SectionColumns(j).Field1(k) = Nothing
                                                End Try
                                            End If
                                            ' Point-depth columns never set Tos.
                                            If Not SectionColumns(j).IsPointDepth Then
                                                If Rt.GetName(l) = DepthToFieldName Then
                                                    SectionColumns(j).Tos(k) = Rt(l)
                                                End If
                                            End If
                                            'Add all fields if Depth Table
                                            If SectionColumns(j).Field = "*" Then
                                                ' For * columns, every field except depth, key and
                                                ' bookkeeping fields is appended as "name : value, "
                                                ' when its text is non-empty, building one
                                                ' description per row.
                                                If (Rt.GetName(l) <> DepthFromFieldName) And (Rt.GetName(l) <> DepthToFieldName) And (Rt.GetName(l) <> ProjectFieldName) And (Rt.GetName(l) <> BoreholeFieldName) And (Rt.GetName(l) <> "DateModified") And (Rt.GetName(l) <> "ModifiedBy") And (Rt.GetName(l) <> "AppendDate") And (Rt.GetName(l) <> "ConcatenatedFields") Then
                                                    If Rt(l).GetType.ToString = "DBNull" Then
                                                    Else

                                                        If Rt(l).ToString <> "" Then
                                                            SectionColumns(j).Field1(k) = SectionColumns(j).Field1(k) & Rt.GetName(l) & " : " & Rt(l) & ", "
                                                        End If

                                                    End If

                                                End If

                                            End If
                                        Next

                                    End While
                                    Rt.Close()
                                    ' More than one Description row goes through
                                    ' OptimiseIntervals, and the column's arrays are replaced by
                                    ' its result.
                                    If (k > 1) And (SectionColumns(j).type = "Description") Then

                                        Interval.Froms = SectionColumns(j).Froms
                                        Interval.Tos = SectionColumns(j).Tos
                                        Interval.Field1 = SectionColumns(j).Field1

                                        Interval = OptimiseIntervals(Interval)
                                        ReDim SectionColumns(j).Froms(UBound(Interval.Froms))
                                        ReDim SectionColumns(j).Tos(UBound(Interval.Froms))
                                        ReDim SectionColumns(j).Field1(UBound(Interval.Froms))
                                        SectionColumns(j).Froms = Interval.Froms
                                        SectionColumns(j).Tos = Interval.Tos
                                        SectionColumns(j).Field1 = Interval.Field1

                                    End If
                                End With
                            End If
                        End If

                    Next
                    ReDim Preserve TempBoreholes(i)

                    TempBoreholes(i) = New BoreholeTrace
                    TempBoreholes(i).LogColumns = SectionColumns
                    col = SectionColumns

                    ' LogColumns gets a new array built by ConvertAll from each element's Copy()
                    ' result, with Nothing kept as Nothing; the next borehole then reuses
                    ' SectionColumns.
                    SectionBHs.Boreholes(i).LogColumns = Array.ConvertAll(SectionColumns, Function(c) If(c Is Nothing, Nothing, c.Copy()))
                    Command.dispose()
                Next
            End With
            MyConnection.Dispose()
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            FormatError(ex, "", False, 0)

        End Try

    End Sub
    ''' <summary>
    ''' Rewrites the layout file from scratch: deletes any existing file, then writes margins,
    ''' orientation, column count and one numbered section per column. LoadSectionFormat reads the
    ''' same keys.
    ''' </summary>
    Private Sub SaveSectionFormat(ByVal FileName As String)
        'Write out the section format to a .SectFmt file
        Try
            Dim ini As IniFile
            Dim j As Integer
            Dim Landscape As String
            DeleteFileNoPrompts(VGFileFolder & "\" & FileName & ".SectFmt")

            ' Orientation is stored as the word Portrait or Landscape.
            If Not CBool(PrintDocument1.DefaultPageSettings.Landscape.ToString) Then
                Landscape = "Portrait"
            Else
                Landscape = "Landscape"
            End If

            ini = New IniFile(VGFileFolder & "\" & FileName & ".SectFmt")
            ini.WriteString("BoreholeLog", "Name", FileName)

            ' Margins are written as the print document holds them, in hundredths of an inch.
            ini.WriteString("Margins", "LeftMargin", PrintDocument1.DefaultPageSettings.Margins.Left)
            ini.WriteString("Margins", "TopMargin", PrintDocument1.DefaultPageSettings.Margins.Top)
            ini.WriteString("Margins", "BottomMargin", PrintDocument1.DefaultPageSettings.Margins.Bottom)
            ini.WriteString("Margins", "RightMargin", PrintDocument1.DefaultPageSettings.Margins.Right)

            ini.WriteString("Page", "Landscape", Landscape)

            ' The count is the upper bound of SectionColumns, which equals the number of 1-based
            ' columns.
            ini.WriteString("Section", "Number of columns", UBound(SectionColumns))
            For j = 1 To UBound(SectionColumns)
                ini.WriteString(j, "Name", SectionColumns(j).name)
                ini.WriteString(j, "Type", SectionColumns(j).type)
                ini.WriteString(j, "Index", SectionColumns(j).index)
                ini.WriteString(j, "Width", SectionColumns(j).width)
                ini.WriteString(j, "Table", SectionColumns(j).Table)
                ini.WriteString(j, "Field", SectionColumns(j).Field)
                ini.WriteString(j, "Scale", SectionColumns(j).scale)
                ini.WriteString(j, "ScaleFrom", SectionColumns(j).ScaleFrom)
                ini.WriteString(j, "ScaleTo", SectionColumns(j).ScaleTo)
                ' The font is stored as name, size in points and integer style; each colour as
                ' separate A, R, G and B values.
                ini.WriteString(j, "Font", SectionColumns(j).ColumnFont.Name)
                ini.WriteString(j, "FontSize", SectionColumns(j).ColumnFont.SizeInPoints)
                ini.WriteString(j, "FontStyle", CInt(SectionColumns(j).ColumnFont.Style))
                ini.WriteString(j, "Colour1_A", SectionColumns(j).Colour1.A)
                ini.WriteString(j, "Colour1_R", SectionColumns(j).Colour1.R)
                ini.WriteString(j, "Colour1_G", SectionColumns(j).Colour1.G)
                ini.WriteString(j, "Colour1_B", SectionColumns(j).Colour1.B)
                ini.WriteString(j, "Colour2_A", SectionColumns(j).Colour2.A)
                ini.WriteString(j, "Colour2_R", SectionColumns(j).Colour2.R)
                ini.WriteString(j, "Colour2_G", SectionColumns(j).Colour2.G)
                ini.WriteString(j, "Colour2_B", SectionColumns(j).Colour2.B)
                ini.WriteString(j, "Colour3_A", SectionColumns(j).Colour3.A)
                ini.WriteString(j, "Colour3_R", SectionColumns(j).Colour3.R)
                ini.WriteString(j, "Colour3_G", SectionColumns(j).Colour3.G)
                ini.WriteString(j, "Colour3_B", SectionColumns(j).Colour3.B)

                ini.WriteString(j, "BarStyle", SectionColumns(j).style)
                ini.WriteString(j, "UseLegend", SectionColumns(j).UseLegend.ToString)
                ini.WriteString(j, "CutOff", SectionColumns(j).CutOff.ToString)
                ini.WriteString(j, "NoOfDecimals", SectionColumns(j).NoOfDecimals.ToString)
                ini.WriteString(j, "OffSet", SectionColumns(j).OffSet.ToString)
                ini.WriteString(j, "LeftOrRight", SectionColumns(j).LeftOrRight.ToString)
            Next


        Catch ex As Exception
            FormatError(ex, "", False, 0)

        End Try


    End Sub

    ''' <summary>
    ''' Reads the layout file into SectionColumns and the print settings, returning True unless an
    ''' exception occurs; it also records FileName as the current format file.
    ''' </summary>
    Private Function LoadSectionFormat(ByVal FileName As String) As Boolean
        'Read in the section format from a .SectFmt file
        Try
            LoadSectionFormat = True
            Dim i As Integer

            Dim BHLogFormatFile As New IniFile(VGFileFolder & "\" & FileName & ".SectFmt")

            Dim DBDefFile As New IniFile(CurrentDBDefFile)


            Dim NumColumns As Integer
            SectionFormatFile = FileName

            Dim DefMargin As String

            ' Default margin used when a key is missing; whatever is read goes through Val before
            ' setting the margins.
            If RegionInfo.CurrentRegion.IsMetric Then
                DefMargin = 10
            Else
                DefMargin = 1
            End If

            'Get Margin info first
            PrintDocument1.DefaultPageSettings.Margins.Left = Val(BHLogFormatFile.GetString("Margins", "LeftMargin", DefMargin))
            PrintDocument1.DefaultPageSettings.Margins.Right = Val(BHLogFormatFile.GetString("Margins", "RightMargin", DefMargin))
            PrintDocument1.DefaultPageSettings.Margins.Top = Val(BHLogFormatFile.GetString("Margins", "TopMargin", DefMargin))
            PrintDocument1.DefaultPageSettings.Margins.Bottom = Val(BHLogFormatFile.GetString("Margins", "BottomMargin", DefMargin))


            'Get Page Orientation 
            If BHLogFormatFile.GetString("Page", "Landscape", DBDefFile.GetString("Defaults", "DefaultPageOrientation", "Portrait")) = "Portrait" Then
                PrintDocument1.DefaultPageSettings.Landscape = False
            End If
            ' Orientation falls back to the database definition file's default, then to Portrait;
            ' a value that is neither word leaves orientation unchanged.
            If BHLogFormatFile.GetString("Page", "Landscape", DBDefFile.GetString("Defaults", "DefaultPageOrientation", "Portrait")) = "Landscape" Then
                PrintDocument1.DefaultPageSettings.Landscape = True
            End If


            'Get Section info
            NumColumns = BHLogFormatFile.GetString("Section", "Number of columns", 0)


            ' The array is resized to the stored count and used from index 1; a missing count
            ' gives no columns.
            ReDim SectionColumns(NumColumns)
            ColumnCount = NumColumns
            For i = 1 To UBound(SectionColumns)
                SectionColumns(i).name = BHLogFormatFile.GetString(i, "Name", "")
                SectionColumns(i).type = BHLogFormatFile.GetString(i, "Type", "")
                SectionColumns(i).index = BHLogFormatFile.GetString(i, "Index", "")
                SectionColumns(i).width = BHLogFormatFile.GetString(i, "Width", 2)
                SectionColumns(i).Table = BHLogFormatFile.GetString(i, "Table", "")
                SectionColumns(i).Field = BHLogFormatFile.GetString(i, "Field", "")
                SectionColumns(i).scale = BHLogFormatFile.GetString(i, "Scale", "")
                SectionColumns(i).ScaleFrom = BHLogFormatFile.GetString(i, "ScaleFrom", 0)
                SectionColumns(i).ScaleTo = BHLogFormatFile.GetString(i, "ScaleTo", 100)
                SectionColumns(i).CutOff = Val(BHLogFormatFile.GetString(i, "CutOff", 1))
                SectionColumns(i).NoOfDecimals = Val(BHLogFormatFile.GetString(i, "NoOfDecimals", 2))
                ' The font is built from the stored name, size and style, cloned into the column,
                ' and the original disposed.
                Dim NewFont As Font = New Font(BHLogFormatFile.GetString(i, "Font", "Arial"), BHLogFormatFile.GetString(i, "FontSize", 10), BHLogFormatFile.GetString(i, "FontStyle", 0), GraphicsUnit.Point, 1)
                SectionColumns(i).ColumnFont = DirectCast(NewFont.Clone, Font)
                NewFont.Dispose()

                ' Missing colour keys give 0 for every component, a fully transparent black.
                Dim Colour1 As Color = Color.FromArgb(BHLogFormatFile.GetString(i, "Colour1_A", "0"), BHLogFormatFile.GetString(i, "Colour1_R", "0"), BHLogFormatFile.GetString(i, "Colour1_G", "0"), BHLogFormatFile.GetString(i, "Colour1_B", "0"))
                SectionColumns(i).Colour1 = Colour1
                Colour1 = Color.FromArgb(BHLogFormatFile.GetString(i, "Colour2_A", "0"), BHLogFormatFile.GetString(i, "Colour2_R", "0"), BHLogFormatFile.GetString(i, "Colour2_G", "0"), BHLogFormatFile.GetString(i, "Colour2_B", "0"))
                SectionColumns(i).Colour2 = Colour1
                Colour1 = Color.FromArgb(BHLogFormatFile.GetString(i, "Colour3_A", "0"), BHLogFormatFile.GetString(i, "Colour3_R", "0"), BHLogFormatFile.GetString(i, "Colour3_G", "0"), BHLogFormatFile.GetString(i, "Colour3_B", "0"))
                SectionColumns(i).Colour3 = Colour1

                SectionColumns(i).style = BHLogFormatFile.GetString(i, "BarStyle", "Solid")
                ' Only the exact text True turns the legend on; a missing key defaults to True.
                If BHLogFormatFile.GetString(i, "UseLegend", "True") = "True" Then
                    SectionColumns(i).UseLegend = True
                Else
                    SectionColumns(i).UseLegend = False
                End If
                SectionColumns(i).OffSet = BHLogFormatFile.GetString(i, "OffSet", 0)
                SectionColumns(i).LeftOrRight = BHLogFormatFile.GetString(i, "LeftOrRight", "Left")
            Next
        Catch ex As Exception
            LoadSectionFormat = False
            FormatError(ex, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' Saves under the current SectionFormatFile name and confirms; SaveSectionFormat reports its
    ''' own errors.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        'Write out the section format to a .SectFmt file
        Try
            SaveSectionFormat(SectionFormatFile)
            MsgBox("Section Format Saved", vbOKOnly, "Save Section Format")

        Catch ex As Exception
            FormatError(ex, "", False, 0)

        End Try
    End Sub

    Private Sub ReloadDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReloadDataToolStripMenuItem.Click
        ReloadFromDB()
    End Sub

    ''' <summary>
    ''' Hiding the paper frame also hides and unchecks move-paper, so dragging goes back to panning.
    ''' </summary>
    Private Sub butPlotExtents_Click(sender As Object, e As EventArgs) Handles butPlotExtents.Click
        'Toggles showing the paper extents
        If butPlotExtents.Checked = True Then
            butMovePaper.Visible = True
        Else
            butMovePaper.Visible = False
        End If
        If butPlotExtents.Checked = False Then
            butMovePaper.Checked = False
        End If
        Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' Opens a data grid limited to this section's row in Sections; BaseTable is set after Show.
    ''' </summary>
    Private Sub EditSectionParametersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditSectionParametersToolStripMenuItem.Click
        Dim frm As New frmDataGrid
        frm.MdiParent = frmVelneBex
        frm.SQLstring = "SELECT * FROM Sections WHERE Sections.SectionName ='" & Replace(CurrentSection.SectionName, "'", "''") & "';"
        frm.Text = CurrentSection.SectionName
        frm.Show()
        frm.BaseTable = "Sections"

    End Sub

    ''' <summary>
    ''' Uses the bounds from the most recent paint, then repaints with the new view.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        ZoomToExtents()
        Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' Calls frmMap.ReloadBoreholeData and DesurveyBoreholes before repainting; SectionBHs itself
    ''' is not rebuilt here.
    ''' </summary>
    Private Sub butRefresh_Click(sender As Object, e As EventArgs) Handles butRefresh.Click
        ' Refresh the section cut.
        frmMap.ReloadBoreholeData()
        DesurveyBoreholes()
        Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' Fits the data bounds plus 5 units on each side into the panel width and uses the same scale
    ''' vertically; bounds 0 to 190 on a 0.2 m panel give (190 + 10)/0.2 = 1000.
    ''' </summary>
    Private Sub ZoomToExtents()
        'Zoom to the extents of the section data
        TopLeftX = MinX - 5
        TopleftY = MaxY + 5
        PanelHeight = Panel1.Height / 96 * 25.4 / 1000
        PanelWidth = Panel1.Width / 96 * 25.4 / 1000
        xScale = (MaxX - MinX + 10) / PanelWidth
        yScale = xScale
    End Sub

    Private Sub Section_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub
End Class
