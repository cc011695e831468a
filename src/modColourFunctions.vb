' Turns Munsell notations into screen colours and writes square legend bitmaps filled with them.
' MunsellToColor parses a notation into a hue angle, chroma and value and builds an xyY
' chromaticity around illuminant C. It then passes that through xyYtoXYZ and XYZtoRGB to get an
' opaque System.Drawing.Color. CreateMunsellBitmap runs this chain for one notation and sometimes
' for a second notation derived from it. The conversion functions catch exceptions and return the
' blank colour set at their start.
Partial Module modColourFunctions

    Function xyYtoXYZ(ByVal xyY As xyYColour) As XYZColour
        Try
            xyYtoXYZ = New XYZColour
            Dim a As New XYZColour()
            ' Tristimulus values rescale the chromaticity by Y/y; x=0.3101, y=0.3162, Y=0.2 gives
            ' X≈0.196, Z≈0.236.
            a.X = xyY.x * (xyY.BigY / xyY.y)
            a.Y = xyY.BigY
            a.Z = (1 - xyY.x - xyY.y) * (xyY.BigY / xyY.y)
            Return a
        Catch ex As Exception
        End Try
    End Function

    Function XYZtoRGB(ByVal XYZ As XYZColour) As System.Drawing.Color
        Try
            XYZtoRGB = New System.Drawing.Color
            Dim a As New RGBColour()
            ' The standard sRGB matrix gives linear RGB, which can fall outside 0–1 for
            ' out-of-gamut colours.
            a.R = (XYZ.X * 3.2406) + (XYZ.Y * -1.5372) + (XYZ.Z * -0.4986)
            a.G = (XYZ.X * -0.9689) + (XYZ.Y * 1.8758) + (XYZ.Z * 0.0415)
            a.B = (XYZ.X * 0.0557) + (XYZ.Y * -0.204) + (XYZ.Z * 1.057)

            ' sRGB companding uses a linear segment at or below 0.0031308 and a power curve above
            ' it, so negatives take the linear branch and never reach the fractional power.
            If (a.R > 0.0031308) Then
                a.R = 1.055 * (a.R ^ (1 / 2.4)) - 0.055
            Else
                a.R = 12.92 * a.R
            End If

            If (a.G > 0.0031308) Then
                a.G = 1.055 * (a.G ^ (1 / 2.4)) - 0.055
            Else
                a.G = 12.92 * a.G
            End If

            If (a.B > 0.0031308) Then
                a.B = 1.055 * (a.B ^ (1 / 2.4)) - 0.055
            Else
                a.B = 12.92 * a.B
            End If
            ' Clamping to 0–1 keeps the ×255 channels inside the 0–255 range FromArgb accepts.
            If a.R > 1 Then
                a.R = 1
            End If
            If a.G > 1 Then
                a.G = 1
            End If
            If a.B > 1 Then
                a.B = 1
            End If
            If a.R < 0 Then
                a.R = 0
            End If
            If a.G < 0 Then
                a.G = 0
            End If
            If a.B < 0 Then
                a.B = 0
            End If
            Dim RGBOut As System.Drawing.Color = System.Drawing.Color.FromArgb(255, CInt(a.R * 255), CInt(a.G * 255), CInt(a.B * 255))
            Return RGBOut
        Catch ex As Exception

        End Try
    End Function
    Sub CreateMunsellBitmap(Munsellcolour As String)
        Try
            ' The file is named after the notation with "/" replaced, e.g. "7.5YR5/6" becomes
            ' "7.5YR5_6.bmp".
            CreateBlankBitmap(VGLegendBitmapsFolder & "\" & ReplaceChar((Munsellcolour), "/", "_") & ".bmp", MunsellToColor(Munsellcolour), 64, 64)
            If (Val(fParse(Munsellcolour, 2, "/")) > 1) Then
                ' When the part after "/" exceeds 1, a second bitmap is made with it reduced by
                ' one, e.g. "7.5YR5/5".
                Dim SplitColourOne As String = fParse(Munsellcolour, 1, "/") & "/" & CStr(Val(fParse(Munsellcolour, 2, "/")) - 1)
                CreateBlankBitmap(VGLegendBitmapsFolder & "\" & ReplaceChar((SplitColourOne), "/", "_") & ".bmp", MunsellToColor(SplitColourOne), 64, 64)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The colour of a Munsell notation such as "7.5YR5/6" (hue, value/chroma). Value gives the
    ''' luminance; the chromaticity lies round illuminant C at the hue's angle, further out as the
    ''' chroma grows. Neutral greys (chroma 0 or hue N) lie on the illuminant.
    ''' </summary>
    Function MunsellToColor(ByVal Munsell As String) As System.Drawing.Color
        ' Groups are hue step (optional), hue letters, value and chroma. An empty chroma reads as
        ' 0 through Val.
        Dim Parts As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Munsell.Replace(" ", "").ToUpper, "^([\d.]*)([A-Z]+)([\d.]+)/([\d.]*)$")
        Dim Hues() As String = {"R", "YR", "Y", "GY", "G", "BG", "B", "PB", "P", "RP"}
        Dim Angles() As Double = {0, 35, 60, 80, 110, 170, 210, 240, 265, 310, 360}
        Dim HueIndex As Integer = Array.IndexOf(Hues, Parts.Groups(2).Value)
        ' Each hue family spans one unit on a 0–10 circle, with step 5 at the unit's start. For
        ' example, 7.5YR gives 1.25 and an angle of 35+25×0.25=41.25°, while 2.5R wraps to 9.75.
        Dim Position As Double = (HueIndex + (Val(Parts.Groups(1).Value) - 5) / 10 + 10) Mod 10
        Dim i As Integer = Int(Position)
        Dim Angle As Double = (Angles(i) + (Angles(i + 1) - Angles(i)) * (Position - i)) * Math.PI / 180
        ' Unknown letters such as N, or a failed match, give index −1 and zero chroma, which puts
        ' the colour on the illuminant.
        Dim Chroma As Double = If(HueIndex < 0, 0, Val(Parts.Groups(4).Value))
        Dim V As Double = Val(Parts.Groups(3).Value)
        Dim xyY As New xyYColour
        ' Each chroma step moves the chromaticity 0.015 away from illuminant C.
        xyY.x = 0.3101 + 0.015 * Chroma * Math.Cos(Angle)
        xyY.y = 0.3162 + 0.015 * Chroma * Math.Sin(Angle)
        ' The polynomial gives luminance in percent, and dividing by 100 makes it a fraction; V=5
        ' gives Y≈0.193.
        xyY.BigY = (1.1914 * V - 0.22533 * V ^ 2 + 0.23352 * V ^ 3 - 0.020484 * V ^ 4 + 0.00081939 * V ^ 5) / 100
        Return XYZtoRGB(xyYtoXYZ(xyY))
    End Function

End Module
