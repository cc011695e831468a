Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Partial Module modColourFunctions
    'Public Types to hold RGB, XYZ, and xyY colour structures
    Public Structure RGBColour
        Dim R, G, B As Double
    End Structure

    Public Structure xyYColour
        ''' <summary>
        ''' VB names ignore case, so luminance Y is BigY beside chromaticity y.
        ''' </summary>
        Dim x, y, BigY As Double
    End Structure

    Public Structure XYZColour
        Dim X, Y, Z As Double
    End Structure
End Module
