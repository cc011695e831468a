' Returns a MapPoint for a given project, borehole and downhole depth.
Imports devDept.Eyeshot
Module GraphicSectionFunctions
    Public Function DesurveyXYZ(ByVal ProjectName As String,
    ByVal BoreholeName As String,
    ByVal DownHoleDepth As Double) As MapPoint
    End Function
End Module
