Imports System.Drawing.Printing

''' <summary>
''' Draws a borehole's graphical log down a depth scale. The layout is a .BHLog INI file in
''' VGFileFolder: [Layout] Columns=n, and for each [Column1]..[Columnn] the Table, Field, Width
''' (mm) and Style (Colour: legend colour, Bitmap: legend code bitmap, Text: value only).
''' </summary>
Public Class BoreholeLogViewer
    ''' <summary>
    ''' Project, Borehole and FormatFile must be set before the form loads. LoadLog reads columns
    ''' only when both FormatFile and Project are non-empty, and otherwise shows an empty log.
    ''' </summary>
    Public Project As String = ""
    Public Borehole As String = ""
    Public FormatFile As String = ""

    ''' <summary>
    ''' Drawing sizes are in millimetres, because Paint and PrintPage scale the Graphics so that one
    ''' unit is one millimetre.
    ''' </summary>
    Private Const ScaleWidth As Single = 15
    Private Const HeaderHeight As Single = 10
    Private LogColumns As New List(Of Column)
    Private MaxDepth As Double
    Private PageTop As Double
    ''' <summary>
    ''' Brushes are cached under "Style:Value", so each legend colour or bitmap is built only once.
    ''' The form disposes them when it closes.
    ''' </summary>
    Private FillBrushes As New Dictionary(Of String, Brush)

    Private Sub BoreholeLogViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The scale already in the box is read before AddScalesAsItems fills the list. The INI
        ' default is used only when that text is empty, and the chosen value is then written back.
        Dim GivenScale As String = cboScale.Text
        AddScalesAsItems(cboScale)
        If GivenScale = "" Then GivenScale = New IniFile(CurrentDBDefFile).GetString("Defaults", "DefaultBHScale", "1:100")
        cboScale.Text = GivenScale
        ' A new layout is built before LoadLog reads it. If the name prompt is cancelled,
        ' FormatFile becomes "" and the log stays empty.
        If FormatFile = "Create New" Then CreateLayout()
        Me.Text = Project & " : " & Borehole & " : " & FormatFile
        LoadLog()
    End Sub

    Private Function LayoutFile() As String
        ' The extension is compared case-insensitively, so "Geo" and "Geo.bhlog" both point into
        ' VGFileFolder, and ".BHLog" is added only when it is missing.
        If UCase(ReturnFileExt(FormatFile)) = "BHLOG" Then Return VGFileFolder & "\" & FormatFile
        Return VGFileFolder & "\" & FormatFile & ".BHLog"
    End Function

    Private Sub CreateLayout()
        FormatFile = InputBox("Name of the new log layout", "Create New Log Layout", "")
        If FormatFile = "" Then Exit Sub
        Dim Layout As New IniFile(LayoutFile)
        Dim n As Integer = 0
        ' Each OK adds the next numbered column section with a 30 mm width, Text style for numeric
        ' fields and Colour otherwise. Cancel ends the loop, and Columns is written last, so
        ' picking nothing gives Columns=0.
        Do
            frmSelectTable.Title = "Add a column to the log (Cancel when done)"
            frmSelectTable.IntervalsOnly = True
            frmSelectTable.TableNameOnly = False
            frmSelectTable.SelectProject = False
            If frmSelectTable.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Do
            n += 1
            Layout.WriteString("Column" & n, "Table", frmSelectTable.TableName)
            Layout.WriteString("Column" & n, "Field", frmSelectTable.FieldName)
            Layout.WriteString("Column" & n, "Width", "30")
            Layout.WriteString("Column" & n, "Style", If(IsNumericField(frmSelectTable.TableName, frmSelectTable.FieldName), "Text", "Colour"))
        Loop
        Layout.WriteInteger("Layout", "Columns", n)
    End Sub

    Private Sub LoadLog()
        ' Both are reset so that reloading does not add to earlier columns or keep an older depth.
        LogColumns.Clear()
        MaxDepth = 0
        If FormatFile <> "" And Project <> "" Then
            Dim Layout As New IniFile(LayoutFile)
            For i = 1 To Layout.GetInteger("Layout", "Columns", 0)
                Dim C As New Column
                C.Table = Layout.GetString("Column" & i, "Table", "")
                C.Field = Layout.GetString("Column" & i, "Field", "")
                C.width = Val(Layout.GetString("Column" & i, "Width", "30"))
                C.style = Layout.GetString("Column" & i, "Style", "Colour")
                ReadColumn(C)
                LogColumns.Add(C)
                ' MaxDepth becomes the deepest interval bottom of any column, raised to the
                ' borehole depth from GetMaxDepth when that is deeper.
                If C.Tos.Length > 0 Then MaxDepth = Math.Max(MaxDepth, C.Tos.Max)
            Next
            MaxDepth = Math.Max(MaxDepth, GetMaxDepth(Project, Borehole, False))
        End If
        SizeLog()
    End Sub

    Private Sub ReadColumn(ByVal C As Column)
        Dim Froms As New List(Of Double), Tos As New List(Of Double), Values As New List(Of String)
        ' On a read error the message is shown and the column keeps the rows read so far. The
        ' arrays are always assigned, so drawing never meets Nothing.
        Try
            Dim T As String = fPar(C.Table) & "."
            Dim Conn As New MyDBConnection
            Using Conn.Connection
                Dim Cmd As System.Data.IDbCommand = Conn.Connection.CreateCommand
                Cmd.CommandText = "SELECT " & T & fPar(DepthFromFieldName) & ", " & T & fPar(DepthToFieldName) & ", " & T & fPar(C.Field) &
                    " FROM " & fPar(C.Table) & " WHERE " & T & fPar(ProjectFieldName) & " = " & ParamMarker(0) &
                    " AND " & T & fPar(BoreholeFieldName) & " = " & ParamMarker(1) & " ORDER BY " & T & fPar(DepthFromFieldName)
                AddParameters(Cmd, Project, Borehole)
                Using Reader = Cmd.ExecuteReader()
                    Do While Reader.Read()
                        ' Rows with a null depth are skipped, so Froms, Tos and Field1 stay
                        ' parallel by index.
                        If Not IsDBNull(Reader(0)) And Not IsDBNull(Reader(1)) Then
                            Froms.Add(CDbl(Reader(0)))
                            Tos.Add(CDbl(Reader(1)))
                            Values.Add(NullSafeString(Reader(2)))
                        End If
                    Loop
                End Using
            End Using
        Catch ex As Exception
            FormatError(ex, " while reading " & C.Table & "." & C.Field)
        End Try
        C.Froms = Froms.ToArray
        C.Tos = Tos.ToArray
        C.Field1 = Values.ToArray
    End Sub

    Private Function MmPerMetre() As Double
        ' Takes the number after the colon: "1:200" gives 200, so 1000 / 200 = 5 mm per metre.
        ' Text that is not a positive number falls back to 1:100, which is 10 mm per metre.
        Dim Denominator As Double = Val(Mid(cboScale.Text, InStr(cboScale.Text, ":") + 1))
        If Denominator <= 0 Then Denominator = 100
        Return 1000 / Denominator
    End Function

    Private Function LogWidth() As Single
        ' Scale strip plus the column widths plus a 1 mm margin, so two 30 mm columns give 76 mm.
        Return ScaleWidth + LogColumns.Sum(Function(C) CSng(C.width)) + 1
    End Function

    Private Sub SizeLog()
        Using g = picLog.CreateGraphics
            ' Millimetres are turned into pixels: at 96 dpi a 76 mm wide log is about 287 px. The
            ' height covers the header, the full depth at the current scale and 5 mm spare.
            picLog.Size = New Size(CInt(LogWidth() * g.DpiX / 25.4), CInt((HeaderHeight + MaxDepth * MmPerMetre() + 5) * g.DpiY / 25.4))
        End Using
        picLog.Invalidate()
    End Sub

    Private Function FillBrush(ByVal Style As String, ByVal Value As String) As Brush
        ' Empty values and Text columns get no fill, so only the outline and the value are drawn.
        If Value = "" Or Style = "Text" Then Return Nothing
        Dim Key As String = Style & ":" & Value
        If Not FillBrushes.ContainsKey(Key) Then
            Dim Img As Image = Nothing
            ' When no bitmap is found for the code, the solid legend colour is used instead.
            If Style = "Bitmap" Then Img = GetImageFromCode(Value, False)
            If Img IsNot Nothing Then
                Dim TB As New TextureBrush(Img)
                ' Tiles at the bitmap's own size, since the log is drawn in millimetres.
                TB.ScaleTransform(25.4F / Img.HorizontalResolution, 25.4F / Img.VerticalResolution)
                FillBrushes(Key) = TB
            Else
                FillBrushes(Key) = New SolidBrush(getLegendColour(Value))
            End If
        End If
        Return FillBrushes(Key)
    End Function

    ''' <summary>
    ''' Draws the depths TopDepth to BottomDepth in millimetres, header at the top.
    ''' </summary>
    Private Sub DrawLog(ByVal g As Graphics, ByVal TopDepth As Double, ByVal BottomDepth As Double)
        Dim Scl As Double = MmPerMetre()
        ' Maps a depth to millimetres, with TopDepth just under the header. At 1:100 with TopDepth
        ' 20, a depth of 23 lands at 10 + 30 = 40 mm.
        Dim Y = Function(Depth As Double) CSng(HeaderHeight + (Depth - TopDepth) * Scl)
        ' The font size is in world units (mm) because the Graphics is scaled: 7 pt is about 2.47
        ' mm.
        Dim F As New Font("Arial", 7 * 25.4F / 72, GraphicsUnit.World)
        Dim Thin As New Pen(Color.Black, 0.1)
        Dim Bottom As Single = Y(BottomDepth)

        ' Depth scale: ticks at least 5 mm apart.
        Dim StepM As Double = 1
        ' Takes the first step whose ticks are at least 5 mm apart. At 1:1000 (1 mm per metre), 1
        ' and 2 fail and 5 is chosen; if none qualifies, 500 is used.
        For Each S As Double In {1, 2, 5, 10, 20, 50, 100, 200, 500}
            StepM = S
            If S * Scl >= 5 Then Exit For
        Next
        g.DrawString("Depth", F, Brushes.Black, 0, 0)
        g.DrawLine(Thin, ScaleWidth, HeaderHeight, ScaleWidth, Bottom)
        ' The first tick is the first multiple of the step at or below TopDepth's depth, e.g.
        ' TopDepth 37 with step 5 starts at 40.
        Dim D As Double = Math.Ceiling(TopDepth / StepM) * StepM
        Do While D <= BottomDepth
            g.DrawLine(Thin, ScaleWidth - 2, Y(D), ScaleWidth, Y(D))
            g.DrawString(D.ToString, F, Brushes.Black, 0, Y(D) - 1.5F)
            D += StepM
        Loop

        Dim X As Single = ScaleWidth
        For Each C In LogColumns
            Dim W As Single = CSng(C.width)
            g.DrawRectangle(Thin, X, 0, W, HeaderHeight)
            g.DrawString(C.Field, F, Brushes.Black, New RectangleF(X, 0, W, HeaderHeight))
            For i = 0 To C.Froms.Length - 1
                ' Only intervals that overlap the drawn range are drawn, clipped to it, so an
                ' interval crossing a page break shows on both pages.
                If C.Tos(i) > TopDepth And C.Froms(i) < BottomDepth Then
                    Dim Top As Single = Y(Math.Max(C.Froms(i), TopDepth))
                    Dim Box As New RectangleF(X, Top, W, Y(Math.Min(C.Tos(i), BottomDepth)) - Top)
                    Dim B As Brush = FillBrush(C.style, C.Field1(i))
                    If B IsNot Nothing Then g.FillRectangle(B, Box)
                    g.DrawRectangle(Thin, Box.X, Box.Y, Box.Width, Box.Height)
                    ' Text is written only in boxes at least 2.5 mm tall, about one line of this
                    ' font.
                    If Box.Height >= 2.5 Then g.DrawString(C.Field1(i), F, Brushes.Black, Box)
                End If
            Next
            X += W
        Next
        F.Dispose()
        Thin.Dispose()
    End Sub

    Private Sub picLog_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picLog.Paint
        ' Scales the view to millimetres and draws the whole depth range, which SizeLog made the
        ' picture box big enough to hold.
        e.Graphics.ScaleTransform(e.Graphics.DpiX / 25.4F, e.Graphics.DpiY / 25.4F)
        DrawLog(e.Graphics, 0, MaxDepth)
    End Sub

    Private Sub cboScale_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboScale.TextChanged
        ' Setting the scale during Load raises this event before the form is visible; LoadLog
        ' sizes the log itself afterwards.
        If Me.Visible Then SizeLog()
    End Sub

    Public Sub PrintLog()
        Try
            PrintDocument1.DocumentName = Me.Text
            PrintDocument1.Print()
        Catch ex As Exception
            FormatError(ex, " while printing the log")
        End Try
    End Sub

    Private Sub butPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrint.Click
        PrintDocument1.DocumentName = Me.Text
        PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Each print or preview starts again from depth 0, which PrintPage then moves down page by
        ' page.
        PageTop = 0
    End Sub

    ''' <summary>
    ''' Each page holds the next stretch of depth that fits below the header at the chosen scale.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        g.PageUnit = GraphicsUnit.Pixel
        g.ScaleTransform(g.DpiX / 25.4F, g.DpiY / 25.4F)
        Dim F As New Font(Me.Font.FontFamily, Me.Font.SizeInPoints * 25.4F / 72, GraphicsUnit.World)
        ' Margins are in hundredths of an inch.
        g.TranslateTransform(e.MarginBounds.Left * 0.254F, e.MarginBounds.Top * 0.254F)
        g.DrawString(Me.Text, F, Brushes.Black, 0, 0)
        g.TranslateTransform(0, 6)
        ' Metres per page are the usable height minus the header and 12 mm for title and footer,
        ' divided by mm per metre. A 247 mm margin height at 1:100 gives (247 − 10 − 12) / 10 =
        ' 22.5 m.
        Dim PageDepth As Double = (e.MarginBounds.Height * 0.254 - HeaderHeight - 12) / MmPerMetre()
        Dim PageBottom As Double = Math.Min(PageTop + PageDepth, MaxDepth)
        DrawLog(g, PageTop, PageBottom)
        g.DrawString(BHLogFooterText, F, Brushes.Black, 0, CSng(HeaderHeight + (PageBottom - PageTop) * MmPerMetre() + 1))
        PageTop = PageBottom
        ' Printing stops once PageTop reaches MaxDepth; with MaxDepth 0, one page with only the
        ' headers is printed.
        e.HasMorePages = PageTop < MaxDepth
    End Sub

    Private Sub BoreholeLogViewer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The cache owns every brush that FillBrush created, so they are disposed here.
        For Each B In FillBrushes.Values
            B.Dispose()
        Next
    End Sub
End Class
