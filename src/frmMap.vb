' Shows boreholes on a plan map. ReloadBoreholeData queries collar and survey rows into the shared
' BoreholeLayer, colours holes by the value of a chosen field, and desurveys them. Panel1's paint
' handler then calls ReDrawMap to draw collars, traces, a labelled grid and a colour legend. World
' coordinates become pixels through ScaleX and ScaleY, which depend on CentreX/CentreY, MapScale
' (world units per pixel) and the panel-centre values that ReDrawMap sets before drawing. Panning,
' zooming and choosing a hole only change the centre or scale and invalidate the panel, while
' settings are read from and written to the QuickMap section of the INI file named by
' CurrentDBDefFile.
Imports VelneBex.Globals

Public Class frmMap
    ''' <summary>
    ''' True between a mouse press and release on Panel1; only while it is set does MouseMove shift
    ''' the map centre.
    ''' </summary>
    Private PanMode As Boolean
    ''' <summary>
    ''' Last mouse position seen during a pan, in panel pixels; it is replaced on every move so each
    ''' offset is measured from the previous event.
    ''' </summary>
    Private MouseDownX As Double
    Private MouseDownY As Double
    Private MapFileName As String
    Private SelectedBorehole As String
    ''' <summary>
    ''' World coordinates shown at the middle of the panel; ScaleX and ScaleY map this point to
    ''' FormCentreX/FormCentreY.
    ''' </summary>
    Private CentreX As Double
    Private CentreY As Double
    Private CentreZ As Double
    ''' <summary>
    ''' Data extents found by ReloadBoreholeData, used by the zoom-to-extents button to fit the
    ''' view.
    ''' </summary>
    Private MinX As Double
    Private MinY As Double
    Private MaxX As Double
    Private MaxY As Double
    Private MinZ As Double
    Private MaxZ As Double
    ''' <summary>
    ''' Half the panel width and height in pixels, recomputed at the start of every ReDrawMap.
    ''' </summary>
    Private FormCentreX As Double
    Private FormCentreY As Double
    Private FormCentreZ As Double
    ''' <summary>
    ''' World units per pixel, so a larger value shows more ground at a smaller size.
    ''' </summary>
    Private MapScale As Double
    ''' <summary>
    ''' Name of the borehole field whose values group holes into colours and legend entries.
    ''' </summary>
    Private ColourbyField As String

    Public Property MapFile() As String
        Get
            Return MapFileName
        End Get
        Set(ByVal Value As String)
            MapFileName = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting a hole ID centres the map on that hole and activates the form, so other code can
    ''' jump the map to a hole.
    ''' </summary>
    Public Property Borehole() As String
        Get
            Return SelectedBorehole
        End Get
        Set(ByVal Value As String)
            SelectedBorehole = Value
            SelectedBHtoCentre()
            Activate()
        End Set
    End Property
    ''' <summary>
    ''' Exposes MapScale as a String, relying on implicit conversion between String and Double in
    ''' both directions.
    ''' </summary>
    Public Property mScale() As String
        Get
            Return MapScale
        End Get
        Set(ByVal Value As String)
            MapScale = Value
        End Set
    End Property
    ''' <summary>
    ''' Borehole arrays are used from index 1 (slot 0 unused). Moves the centre to the first hole
    ''' whose ID matches SelectedBorehole; if none matches the view stays as it was, and any error,
    ''' such as an unloaded array, is swallowed.
    ''' </summary>
    Private Sub SelectedBHtoCentre()
        Try
            Dim i As Long
            For i = 1 To UBound(BoreholeLayer.Boreholes)
                If (BoreholeLayer.Boreholes(i).HoleID = SelectedBorehole) Then
                    CentreX = BoreholeLayer.Boreholes(i).x
                    CentreY = BoreholeLayer.Boreholes(i).y
                    Panel1.Invalidate()
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub RefreshMap()
        If MapFile = "" Then
            Exit Sub

        End If

    End Sub
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Close()
    End Sub
    Private TagList() As String
    Private TagColour() As Color
    ''' <summary>
    ''' The dot is a circle of diameter size centred on (x, y); the label starts size pixels to the
    ''' right and is centred vertically on the point by moving up half the font height. Highlighted
    ''' labels are red and bold-underlined, others use the point colour.
    ''' </summary>
    Private Sub DrawPointWithLabel(ByVal x As Double, ByVal y As Double, ByVal label As String, ByVal size As Integer, ByVal Colour As System.Drawing.Color, ByVal g As System.Drawing.Graphics, ByVal Highlight As Boolean)
        'Draws a point with a label at the specified X and Y co-ords with the specified
        'colour and size
        Try
            ' Rectangle takes Integer values, so the Double corner and size are converted
            ' implicitly.
            Dim er As New Rectangle(x - size / 2, y - size / 2, size, size)
            Dim PointBrush As New SolidBrush(Colour)
            Dim TempPen As New Pen(Colour)
            TempPen.Color = Colour
            TempPen.Width = 1
            g.DrawEllipse(TempPen, er)
            g.FillEllipse(PointBrush, er)
            If Highlight = True Then
                g.DrawString(label, SmallMapFontHighlight, Brushes.Red, x + size, y - SmallMapFontHighlight.Height / 2)
            Else
                g.DrawString(label, SmallMapFont, PointBrush, x + size, y - SmallMapFont.Height / 2)
            End If
            PointBrush.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' World easting to panel pixels: with CentreX 1000, MapScale 2 and FormCentreX 200, an easting
    ''' of 1100 gives (1100-1000)/2+200 = 250.
    ''' </summary>
    Private Function ScaleX(ByVal inx As Double) As Double

        ScaleX = (inx - CentreX) / MapScale + FormCentreX

    End Function
    ''' <summary>
    ''' Northing is negated because screen Y grows downward: with CentreY 5000, MapScale 2 and
    ''' FormCentreY 150, a northing of 5100 gives -100/2+150 = 100, above the middle.
    ''' </summary>
    Private Function ScaleY(ByVal iny As Double) As Double

        ScaleY = (-iny + CentreY) / MapScale + FormCentreY

    End Function

    Private SmallMapFont As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
    Private SmallMapFontHighlight As New Font("Arial", 8, FontStyle.Regular Or FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
    Private SectionFont As New Font("Arial", 7, FontStyle.Italic, GraphicsUnit.Point)

    ''' <summary>
    ''' Paints the whole map in a fixed order: background, then collars and traces when the view
    ''' option is checked, then the grid, then the legend in the top-left corner.
    ''' </summary>
    Private Sub ReDrawMap(ByVal g As Graphics)

        Try
            g.PageUnit = GraphicsUnit.Pixel

            ' Must be set before any ScaleX/ScaleY call so that the centre point lands in the
            ' middle of the current panel size.
            FormCentreX = Panel1.Width / 2
            FormCentreY = Panel1.Height / 2

            g.Clear(Color.White)
            If ViewBoreholesToolStripMenuItem.Checked Then

                'Draw an ellipse at the X, Y centre for this borehole
                Dim i As Long
                ' Holes with an empty ID are skipped. The hole matching CurrentBorehole, which is
                ' neither this form's SelectedBorehole nor the local of that name in
                ' ReloadBoreholeData, is drawn larger in red with a highlighted label.
                For i = 1 To UBound(BoreholeLayer.Boreholes)
                    If Not (BoreholeLayer.Boreholes(i).HoleID = vbNullString) Then
                        If BoreholeLayer.Boreholes(i).HoleID = CurrentBorehole Then
                            Call DrawPointWithLabel(ScaleX(BoreholeLayer.Boreholes(i).x), ScaleY(BoreholeLayer.Boreholes(i).y), BoreholeLayer.Boreholes(i).HoleID, 6, Color.Red, g, True)
                        Else
                            Call DrawPointWithLabel(ScaleX(BoreholeLayer.Boreholes(i).x), ScaleY(BoreholeLayer.Boreholes(i).y), BoreholeLayer.Boreholes(i).HoleID, 4, BoreholeLayer.Boreholes(i).Colour, g, False)
                        End If
                    End If
                Next


                'draw trace for each borehole
                Dim n As Long
                ' Each trace is a polyline joining consecutive desurveyed DHPoints, from t-1 to t.
                ' The Try around each hole lets one hole without usable points fail on its own
                ' without stopping the others.
                For n = 1 To UBound(BoreholeLayer.Boreholes)
                    If Not (BoreholeLayer.Boreholes(n).HoleID = vbNullString) Then
                        Try
                            Dim t As Long
                            For t = 2 To UBound(BoreholeLayer.Boreholes(n).DHPoints)
                                Dim TempPen As New Pen(BoreholeLayer.Boreholes(n).Colour)
                                g.DrawLine(TempPen, CSng(ScaleX(BoreholeLayer.Boreholes(n).DHPoints(t - 1).x)), CSng(ScaleY(BoreholeLayer.Boreholes(n).DHPoints(t - 1).y)), CSng(ScaleX(BoreholeLayer.Boreholes(n).DHPoints(t).x)), CSng(ScaleY(BoreholeLayer.Boreholes(n).DHPoints(t).y)))
                            Next
                        Catch ex As Exception

                        End Try
                    End If
                Next


            End If

            'draw grid
            Dim GridIntervalExp As New Object
            Dim GridInterval As Integer

            ' The grid interval is the power of ten at or below MapScale*500, about 500 pixels of
            ' ground: MapScale 2 gives log10(1000) = 3, so lines every 1000 units; MapScale 1000
            ' gives log10(500000) ≈ 5.7, truncated to 5, so lines every 100000.
            GridIntervalExp = Int(Math.Log(MapScale * 500, 10))
            GridInterval = 10 ^ GridIntervalExp
            Dim i1 As Integer
            Dim n1 As Integer

            ' Lines start and end on multiples of the interval around CentreX and reach out by the
            ' form's width in world units (Me.Width*MapScale) on each side.
            For i1 = Int(CentreX / GridInterval) * GridInterval - Int((Me.Width * MapScale) / GridInterval) * GridInterval To Int(CentreX / GridInterval) * GridInterval + Int((Me.Width * MapScale) / GridInterval) * GridInterval Step GridInterval
                g.DrawLine(Pens.Silver, CSng(ScaleX(i1)), 0, CSng(ScaleX(i1)), Me.Height)
                ' Easting labels are written one character per row down the line, keeping them
                ' narrow.
                For n1 = 1 To Len(i1.ToString)
                    g.DrawString(Mid(i1.ToString, n1, 1), SmallMapFont, Brushes.Silver, ScaleX(i1), n1 * (SmallMapFont.Height - 2))
                Next
            Next
            ' Northing lines follow the same scheme using the form height; their labels sit at the
            ' left edge.
            For i1 = Int(CentreY / GridInterval) * GridInterval - Int((Me.Height * MapScale) / GridInterval) * GridInterval To Int(CentreY / GridInterval) * GridInterval + Int((Me.Height * MapScale) / GridInterval) * GridInterval Step GridInterval
                g.DrawLine(Pens.Silver, 0, CSng(ScaleY(i1)), Me.Width, CSng(ScaleY(i1)))
                g.DrawString(i1, SmallMapFont, Brushes.Silver, 0, ScaleY(i1))
            Next


            'draw tag legend 
            'calc height of the legend needed
            Dim LeftMostPos As Object = 3
            Dim i2 As Long
            Dim TextWidthMax As Object = 0
            Dim TextWidth As Object

            ' The legend must be wide enough for the widest tag text and the header, so every tag
            ' and the ColourbyField header are measured first.
            For i2 = 1 To UBound(TagList)
                TextWidth = g.MeasureString(TagList(i2), SmallMapFont).Width
                If TextWidth > TextWidthMax Then TextWidthMax = TextWidth
            Next
            TextWidth = g.MeasureString(ColourbyField, SmallMapFontHighlight).Width
            If TextWidth > TextWidthMax Then TextWidthMax = TextWidth
            ' Height allows one row of 1.2 font heights per tag plus one for the header, with 15
            ' px of padding.
            Dim r As New Rectangle(0, 0, TextWidthMax + 15, (UBound(TagList) + 1) * SmallMapFont.Height * 1.2 + 15)
            g.FillRectangle(Brushes.WhiteSmoke, r)
            g.DrawRectangle(Pens.Gray, r)
            g.DrawString(ColourbyField, SmallMapFontHighlight, Brushes.Black, 1, 1)

            For i2 = 1 To UBound(TagList)
                ' Tag i2 is drawn (i2+1) rows down, so the first tag lands below the header drawn
                ' at the top.
                DrawPointWithLabel(5, 1 + (i2 + 1) * SmallMapFont.Height * 1.2, TagList(i2), 6, TagColour(i2), g, False)
            Next

            ' On a paint with no selection, the first loaded hole is chosen and the map is drawn
            ' again. HoleID is filled with ToString in ReloadBoreholeData, so after this
            ' assignment the nested call finds a selection and goes no deeper.
            If IsNothing(SelectedBorehole) Then
                SelectedBorehole = BoreholeLayer.Boreholes(1).HoleID
                SelectedBHtoCentre()
                ReDrawMap(g)
            End If

        Catch ex As Exception

            FormatError(ex, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Only the scale is saved here; the centre and the colour-by field are not written.
    ''' </summary>
    Private Sub frmMap_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'save ini settings
        Dim CurrentConfig As New IniFile(CurrentDBDefFile)
        ' The scale is saved with a decimal point, so fractional zoom levels are kept.
        CurrentConfig.WriteString("QuickMap", "Mapscale", InvariantText(MapScale))
    End Sub

    ''' <summary>
    ''' Loads settings and borehole data before the first paint.
    ''' </summary>
    Private Sub frmMap_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CurrentConfig As New IniFile(CurrentDBDefFile)
        LoadGlobals(CurrentDBDefFile)
        ColourbyField = CurrentConfig.GetString("QuickMap", "ColourBy", ProjectFieldName)
        ReloadBoreholeData()
        ' The extent-based value is overwritten two lines down, so the form opens at 1000 world
        ' units per pixel whatever ReloadBoreholeData read from the INI file.
        MapScale = MaxX - MinX

        If MaxY - MinY > MapScale Then MapScale = MaxY - MinY
        MapScale = 1000
        Panel1.Invalidate()
    End Sub

    Private Sub frmMap_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

    End Sub

    Private Sub frmMap_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub frmMap_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Panel1.Invalidate()
    End Sub

    Private Sub frmMap_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    ''' <summary>
    ''' Reloads after the options dialog closes so changed field choices take effect in the query.
    ''' </summary>
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        LoadGlobals(CurrentDBDefFile)
        frmQuickMapOptions.ShowDialog()
        ReloadBoreholeData()
    End Sub
    ''' <summary>
    ''' Rebuilds BoreholeLayer from the database. It reads scale and colour-by field from the INI
    ''' file, queries one row per survey (or one row for a hole without surveys), groups the rows
    ''' into holes, then assigns tag colours and desurveys.
    ''' </summary>
    Public Sub ReloadBoreholeData()
        Try

            LoadGlobals(CurrentDBDefFile)
            Dim CurrentConfig As New IniFile(CurrentDBDefFile)
            MapScale = Val(CurrentConfig.GetString("QuickMap", "Mapscale", "1"))
            ColourbyField = CurrentConfig.GetString("QuickMap", "ColourBy", ProjectFieldName)

            'check if field names are set in datadef file
            If ElevationField = "" Or EastingField = "" Or NorthingField = "" Then
                frmQuickMapOptions.ShowDialog()
            End If
            ' Extremes start inverted so the first hole's coordinates replace them.
            MinX = Double.MaxValue
            MinY = Double.MaxValue
            MinZ = Double.MaxValue
            MaxX = Double.MinValue
            MaxY = Double.MinValue
            MaxZ = Double.MinValue
            ' Column order fixes the Item indexes read below: 0 hole ID, 1 northing, 2 easting, 3
            ' colour-by value, 4 elevation, 5 to 7 survey depth, azimuth and dip, 8 maximum depth,
            ' 9 project.
            Dim qstring As String = "SELECT " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(NorthingField) & "," & fPar(BoreholeTableName) & "." & fPar(EastingField) & "," & fPar(BoreholeTableName) & "." & fPar(ColourbyField) & "," & fPar(BoreholeTableName) & "." & fPar(ElevationField) & "," & fPar(SurveyTableName) & "." & fPar(SurveyDepthField) & ", " & fPar(SurveyTableName) & "." & fPar(SurveyAzimuthField) & "," & fPar(SurveyTableName) & "." & fPar(SurveyDipField) & "," & fPar(BoreholeTableName) & "." & fPar(MaxDepthFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " "
            ' A LEFT JOIN on both hole and project keeps holes with no survey rows; their survey
            ' columns come back null.
            qstring = qstring & " FROM " & fPar(BoreholeTableName) & " LEFT JOIN " & fPar(SurveyTableName) & " ON (" & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " = " & fPar(SurveyTableName) & "." & fPar(BoreholeFieldName) & ") AND (" & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = " & fPar(SurveyTableName) & "." & fPar(ProjectFieldName) & ") "
            qstring = qstring & " WHERE " & fPar(BoreholeTableName) & "." & fPar(NorthingField) & " IS NOT NULL AND " & fPar(BoreholeTableName) & "." & fPar(EastingField) & " IS NOT NULL AND " & fPar(BoreholeTableName) & "." & fPar(ElevationField) & " IS NOT NULL"
            ' The loop depends on this order: it starts a new hole whenever the ID changes, so a
            ' hole's rows must be adjacent and its surveys in depth order.
            qstring = qstring & " ORDER BY " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & ", " & fPar(SurveyTableName) & "." & fPar(SurveyDepthField) & ";"

            Dim BhCount As Long
            Dim SrvCount As Long
            Dim CurrentBorehole As String
            Dim dbConnection As New MyDBConnection
            Dim mySQLcommand As Object = dbConnection.Connection.CreateCommand
            mySQLcommand.commandText = qstring
            Dim BoreholeRS As Object = mySQLcommand.ExecuteReader

            BhCount = 0
            CurrentBorehole = ""
            SrvCount = 0
            Do While (BoreholeRS.Read)
                'if new hole then load in co-ords, EOH etc
                If Not (BoreholeRS.Item(0) = CurrentBorehole) Then
                    BhCount = BhCount + 1
                    ReDim Preserve BoreholeLayer.Boreholes(BhCount)
                    BoreholeLayer.Boreholes(BhCount) = New BoreholeTrace
                    'Load in borehole data  
                    BoreholeLayer.Boreholes(BhCount).HoleID = BoreholeRS.Item(0).ToString
                    BoreholeLayer.Boreholes(BhCount).y = Val(BoreholeRS.Item(1))
                    ' X is the easting and Y the northing, matching ScaleX and ScaleY.
                    BoreholeLayer.Boreholes(BhCount).x = Val(BoreholeRS.Item(2))
                    BoreholeLayer.Boreholes(BhCount).Tag = BoreholeRS.Item(3).ToString
                    BoreholeLayer.Boreholes(BhCount).z = Val(BoreholeRS.Item(4))
                    ' End-of-hole depth defaults to 0.01 when the maximum-depth column is null.
                    BoreholeLayer.Boreholes(BhCount).EOH = 0.01
                    If Not (Convert.IsDBNull(BoreholeRS.Item(8)) Or BoreholeRS.Item(8) Is Nothing) Then
                        BoreholeLayer.Boreholes(BhCount).EOH = Val(BoreholeRS.Item(8))
                    End If
                    BoreholeLayer.Boreholes(BhCount).Colour = Color.Black
                    BoreholeLayer.Boreholes(BhCount).Project = BoreholeRS.Item(9)

                    ' Recorded at once so that this row and every later row of the same hole count
                    ' as surveys of it.
                    CurrentBorehole = BoreholeRS.Item(0)
                    SrvCount = 0
                End If

                'read survey info
                If (BoreholeRS.Item(0) = CurrentBorehole) Then
                    SrvCount = SrvCount + 1
                    ReDim Preserve BoreholeLayer.Boreholes(BhCount).Surveys(SrvCount)
                    BoreholeLayer.Boreholes(BhCount).Surveys(SrvCount) = New DownHoleSurvey
                    ' -1 marks each survey value that was null, so a hole with no survey rows
                    ' still gets one survey entry holding -1s.
                    BoreholeLayer.Boreholes(BhCount).Surveys(SrvCount).Depth = -1
                    BoreholeLayer.Boreholes(BhCount).Surveys(SrvCount).Dip = -1
                    BoreholeLayer.Boreholes(BhCount).Surveys(SrvCount).Azimuth = -1
                    If Not (Convert.IsDBNull(BoreholeRS.Item(5)) Or BoreholeRS.Item(5) Is Nothing) Then BoreholeLayer.Boreholes(BhCount).Surveys(SrvCount).Depth = Val(BoreholeRS.Item(5))
                    If Not (Convert.IsDBNull(BoreholeRS.Item(6)) Or BoreholeRS.Item(6) Is Nothing) Then BoreholeLayer.Boreholes(BhCount).Surveys(SrvCount).Azimuth = Val(BoreholeRS.Item(6))
                    If Not (Convert.IsDBNull(BoreholeRS.Item(7)) Or BoreholeRS.Item(7) Is Nothing) Then BoreholeLayer.Boreholes(BhCount).Surveys(SrvCount).Dip = Val(BoreholeRS.Item(7))

                End If

                CentreY = CentreY + BoreholeLayer.Boreholes(BhCount).y
                CentreX = CentreX + BoreholeLayer.Boreholes(BhCount).x
                CentreZ = CentreZ + BoreholeLayer.Boreholes(BhCount).z

                ' Extents are checked once per row; repeated rows of the same hole leave them
                ' unchanged.
                If BoreholeLayer.Boreholes(BhCount).x < MinX Then MinX = BoreholeLayer.Boreholes(BhCount).x
                If BoreholeLayer.Boreholes(BhCount).y < MinY Then MinY = BoreholeLayer.Boreholes(BhCount).y
                If BoreholeLayer.Boreholes(BhCount).z < MinZ Then MinZ = BoreholeLayer.Boreholes(BhCount).z
                If BoreholeLayer.Boreholes(BhCount).x > MaxX Then MaxX = BoreholeLayer.Boreholes(BhCount).x
                If BoreholeLayer.Boreholes(BhCount).y > MaxY Then MaxY = BoreholeLayer.Boreholes(BhCount).y
                If BoreholeLayer.Boreholes(BhCount).z > MaxZ Then MaxZ = BoreholeLayer.Boreholes(BhCount).z

            Loop
            BoreholeRS.Close()
            mySQLcommand.Dispose()
            CentreY = CentreY / BhCount
            CentreX = CentreX / BhCount
            CentreZ = CentreZ / BhCount

            'load in colours for boreholes
            BoreholeLayer = AssignRandomPointColoursByTag(BoreholeLayer)

            'desurvey the boreholes (use function from modDesurveyBoreholes)
            DesurveyBoreholes()
            ' Going through the Borehole property re-centres the map on the selected hole using
            ' the new data and activates the form.
            Borehole = SelectedBorehole

            mySQLcommand.dispose()
            dbConnection.Dispose()

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Dividing units per pixel by 1.5 enlarges the drawing: 1000 becomes about 666.7.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        'zoom in
        MapScale = MapScale / 1.5
        Panel1.Invalidate()
    End Sub
    ''' <summary>
    ''' Multiplying by 1.5 shrinks the drawing: 1000 becomes 1500.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        'zoom out
        MapScale = MapScale * 1.5
        Panel1.Invalidate()
    End Sub
    Private Sub ReloadDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadDataToolStripMenuItem.Click
        'Reload Data
        Call ReloadBoreholeData()
        Panel1.Invalidate()

    End Sub

    Private Sub frmMap_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' Reloads first so the extents are current, centres on their midpoint, and keeps the larger of
    ''' the horizontal and vertical units per pixel so both directions fit.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        'zoom to data extents
        Call ReloadBoreholeData()
        CentreX = (MinX + MaxX) / 2
        CentreY = (MinY + MaxY) / 2
        MapScale = (MaxX - MinX) / Panel1.Width

        If (MaxY - MinY) / Panel1.Height > MapScale Then
            MapScale = (MaxY - MinY) / Panel1.Height
        End If
        ' The extents fill four fifths of the panel, leaving a margin for the points and labels.
        ' Example: a 5000-unit extent on a 500-pixel-wide panel gives 5000 / 500 * 1.25 = 12.5.
        MapScale = MapScale * 1.25

        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Grabs the panel's pixels from the screen, so anything shown over the panel at that moment is
    ''' copied as well.
    ''' </summary>
    Private Sub CopyToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToClipboardToolStripMenuItem.Click

        Dim bmp As Bitmap = New Bitmap(Panel1.Width, Panel1.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim xSize As Size = Panel1.Size
        g.CopyFromScreen(Panel1.PointToScreen(Point.Empty), Point.Empty, xSize)
        Clipboard.SetData(DataFormats.Bitmap, bmp)
    End Sub

    ''' <summary>
    ''' Starts a pan anchored at the press point.
    ''' </summary>
    Private Sub Panel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        MouseDownX = e.X
        MouseDownY = e.Y
        PanMode = True
        Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' The map follows the cursor: dragging 10 px right at MapScale 2 gives OffSetX -10, so CentreX
    ''' falls by 20 units and the holes move right. Y is subtracted because screen Y runs opposite
    ''' to northing.
    ''' </summary>
    Private Sub Panel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove
        If PanMode = False Then Exit Sub
        Dim OffSetY As Double
        Dim OffSetX As Double
        OffSetY = MouseDownY - e.Y
        OffSetX = MouseDownX - e.X
        CentreX = CentreX + OffSetX * MapScale
        CentreY = CentreY - OffSetY * MapScale
        ' Moving the anchor with each event keeps offsets from being counted twice.
        MouseDownX = e.X
        MouseDownY = e.Y
        Invalidate()
        Panel1.Invalidate()

    End Sub

    Private Sub Panel1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseUp
        PanMode = False
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        ReDrawMap(e.Graphics)
    End Sub

    ''' <summary>
    ''' Repaints on resize because the panel centre used by ScaleX and ScaleY depends on the panel
    ''' size.
    ''' </summary>
    Private Sub Panel1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Resize
        Panel1.Invalidate()
    End Sub
    ''' <summary>
    ''' Gives each distinct Tag value one random colour and fills TagList and TagColour in step for
    ''' the legend, both used from index 1. The first tag gets GetRandomDarkColor, later ones
    ''' GetRandomColor. For tags A, B, A the lists hold A and B, and holes 1 and 3 share colour 1.
    ''' Hole 1 is read before the Try, so with no holes loaded the error reaches the caller.
    ''' </summary>
    Private Function AssignRandomPointColoursByTag(ByVal InLayer As Object) As BoreholeMapLayer

        Dim OutLayer As BoreholeMapLayer

        OutLayer = InLayer
        ReDim TagList(1)
        ReDim TagColour(1)
        Dim t As Long = 1
        TagList(t) = OutLayer.Boreholes(1).Tag
        TagColour(t) = GetRandomDarkColor()
        Try
            Dim i As Long
            Dim j As Long
            Dim Found As Boolean
            For i = 1 To UBound(OutLayer.Boreholes)

                Found = False
                ' Hole 1's tag is already entry 1, so it matches on the first pass.
                For j = 1 To t
                    If OutLayer.Boreholes(i).Tag = TagList(j) Then
                        Found = True
                        OutLayer.Boreholes(i).Colour = TagColour(j)
                    End If
                Next

                If Found = False Then
                    'add new tag and colour
                    t = t + 1
                    ReDim Preserve TagList(t)
                    ReDim Preserve TagColour(t)
                    TagList(t) = OutLayer.Boreholes(i).Tag
                    TagColour(t) = GetRandomColor()
                    OutLayer.Boreholes(i).Colour = TagColour(t)

                End If
            Next

            AssignRandomPointColoursByTag = BoreholeLayer

        Catch ex As Exception
            FormatError(ex, "!", False, 0)
        End Try

    End Function

    ''' <summary>
    ''' Stops with a critical message when the database has no Sections table.
    ''' </summary>
    Private Sub AddSectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'If sections table doesn't exist then show error and end sub
        If CheckIfTableExists("Sections") = False Then
            MsgBox("No Sections Table Found! Cannot Continue!", MsgBoxStyle.Critical)
            Exit Sub
        End If


    End Sub

    Private Sub ViewBoreholesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewBoreholesToolStripMenuItem.Click
        Panel1.Invalidate()
    End Sub

    Private Sub ViewSectionsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' Opens the whole Sections table in a data-grid child window of frmVelneBex.
    ''' </summary>
    Private Sub ShowSectionsDatasheetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim NewTable As New frmDataGrid
        NewTable.MdiParent = frmVelneBex
        NewTable.SQLstring = "SELECT * FROM Sections"
        NewTable.Text = "Sections"
        NewTable.Show()
        NewTable.BaseTable = "Sections"

    End Sub

    Private Sub SelectSectionToolStripMenuItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Panel1.Invalidate()
    End Sub


    Private Sub SelectSectionToolStripComboBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Panel1.Invalidate()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Lets the user pick a single .str file and returns when no file name is set.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click

        Try


            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.Title = "Open Drawing File"
            OpenFileDialog1.Filter = "Surpac String Files (*.str)|*.str"
            OpenFileDialog1.DefaultExt = "*.str"
            OpenFileDialog1.ShowDialog()

            Dim FileToOpen As String = OpenFileDialog1.FileName
            If FileToOpen = "" Then Exit Sub

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try


    End Sub

End Class
