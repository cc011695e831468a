''' <summary>
''' Draws a ternary diagram across the form. Paint clears the surface, lays a light grey grid,
''' scatters 10000 randomly coloured dots at positions taken from three random values, and then
''' draws the triangle edges over them. ScaleTernX and ScaleTerny turn three components into pixels
''' through GeneralFunctions.TernX and TernY, using the FormWidth and FormHeight that Paint records
''' before it draws anything. Resize keeps the form square and forces a repaint.
''' </summary>
Public Class TernPlot
    Private XOrig As Double
    Private YOrig As Double
    Private FormHeight As Double
    Private FormWidth As Double
    Private TernHeight As Double
    Private TernWidth As Double

    Private Sub TernPlot_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' Paint the surface of the form
        e.Graphics.Clear(Color.White)
        ' Establish pen styles
        Dim blackline As Pen = New Pen(Color.Black, 1)
        Dim redline As Pen = New Pen(Color.LightGray, 1)

        Dim size As RectangleF
        size = New RectangleF
        ' Set window size
        size = e.Graphics.VisibleClipBounds
        ' These fields are written before any scaling call, because ScaleTernX and ScaleTerny read
        ' them to size every point.
        FormHeight = size.Height
        FormWidth = size.Width

        ' Set Rectangles
        Dim FormPos As New Rectangle(CInt(FormWidth * 0.01) + 0, CInt(FormHeight * 0.01) + 0, CInt(FormWidth * 0.98) + 0, CInt(FormHeight * 0.98) + 0)
        Dim DrawPos As New Rectangle(CInt(FormWidth * 0.1) + 0, CInt(FormHeight * 0.1) + 0, CInt(FormWidth * 0.8) + 0, CInt(FormHeight * 0.8) + 0)
        ' Draw Background
        e.Graphics.DrawRectangle(Pens.Black, FormPos)

        ' Draw lines internal to the triangle
        Dim V1 As Double
        ' Each pass draws three grid lines, and each line holds one component fixed: the second at
        ' 1 - V1, the first at V1, the third at V1.
        For V1 = 0.1 To 0.9 Step 0.1
            e.Graphics.DrawLine(redline, ScaleTernX(V1, 1 - V1, 0), ScaleTerny(V1, 1 - V1, 0), ScaleTernX(0, 1 - V1, V1), ScaleTerny(0, 1 - V1, V1))
            e.Graphics.DrawLine(redline, ScaleTernX(V1, 1 - V1, 0), ScaleTerny(V1, 1 - V1, 0), ScaleTernX(V1, 0, 1 - V1), ScaleTerny(V1, 0, 1 - V1))
            e.Graphics.DrawLine(redline, ScaleTernX(0, 1 - V1, V1), ScaleTerny(0, 1 - V1, V1), ScaleTernX(1 - V1, 0, V1), ScaleTerny(1 - V1, 0, V1))
        Next V1

        ' Paint randomly coloured dots inside the diagram
        For V1 = 1 To 10000
            Dim V2 As Double
            ' Prevent negatives
            V2 = Rnd()
            If V2 < 0 Then V2 = -V2
            Dim V3 As Double
            V3 = Rnd()
            If V3 < 0 Then V3 = -V3
            Dim V4 As Double
            V4 = Rnd()
            If V4 < 0 Then V4 = -V4
            redline.Color = GeneralFunctions.GetRandomColor()
            ' The dot is a 1x1 rectangle, so each sample shows as a tiny square in a random
            ' colour.
            Dim DrawPos2 As New Rectangle(ScaleTernX(V3, V4, V2), ScaleTerny(V3, V4, V2), 1, 1)
            e.Graphics.DrawRectangle(redline, DrawPos2)
        Next V1

        ' Draw edges of the triangle on top of coloured dots
        e.Graphics.DrawLine(blackline, ScaleTernX(1, 0, 0), ScaleTerny(1, 0, 0), ScaleTernX(0, 1, 0), ScaleTerny(0, 1, 0))
        e.Graphics.DrawLine(blackline, ScaleTernX(0, 1, 0), ScaleTerny(0, 1, 0), ScaleTernX(0, 0, 1), ScaleTerny(0, 0, 1))
        e.Graphics.DrawLine(blackline, ScaleTernX(1, 0, 0), ScaleTerny(1, 0, 0), ScaleTernX(0, 0, 1), ScaleTerny(0, 0, 1))
        blackline.Dispose()
        redline.Dispose()
    End Sub

    Private Sub TernPlot_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Prevent deformation
        Me.Height = Me.Width
        Me.Invalidate()
    End Sub

    Private Function ScaleTernX(a As Double, b As Double, c As Double) As Integer
        ' With FormWidth 500, a TernX of 0.5 gives 0.5*0.8*500 + 50 = 250, so x stays between 10%
        ' and 90% of the width.
        Return CInt(GeneralFunctions.TernX(a, b, c) * 0.8 * FormWidth + FormWidth * 0.1)
    End Function

    Private Function ScaleTerny(a As Double, b As Double, c As Double) As Integer
        ' Y is flipped because screen y grows downward, so with FormHeight 500 a TernY of 1 gives
        ' -400 + 450 = 50, near the top.
        Return CInt(-(GeneralFunctions.TernY(a, b, c) * 0.8 * FormHeight) + FormHeight * 0.9)
    End Function
End Class
