' Converts grid and point text files into a comma-separated string format, averages points into
' larger blocks, fills depth gaps in borehole interval tables and stores form entries in an ini
' file. The column files read here open with a title line, a field count and one field name per
' line, followed by space-separated records. GEOEASGridToString, GEOEAStoString and the str branch
' of REblockGEOEAS share one output framing: two header lines, one line per record starting with 1
' and then y, x and z, and two closing zero lines, the second ending in END. REblockGEOEAS first
' calls fAddXYZtoGeoEAS to write Temp.dat, then reads that file, averages its records into a
' target grid and writes the result. SaveFormEntries depends on FindControlRecursive, which
' appends matching controls to a list supplied by the caller.
#Region "Imports"

Imports System
Imports System.Drawing
Imports System.IO
Imports VGM = VelneBex.myErrorCollecton
Imports NT = VelneBex.NodeDisplay
Imports System.Drawing.Drawing2D
Imports System.Data
Imports devDept.Geometry
Imports devDept.Graphics

#End Region  ' Imports

Partial Module GeneralFunctions

#Region "General Functions: Geo-EAS"

    ''' <summary>
    ''' Go through a drillhole and adds blanks
    ''' </summary>
    ''' <param name="borehole"></param>
    ''' <param name="maxdepth"></param>
    Private Sub AddBlanks(ByVal borehole As String, ByVal maxdepth As Double, ByVal tablename As String, ByVal sampfieldname As String, ByVal projectname As String)
        ' Borehole intervals are read in from-depth order. Any gap between one interval's to-depth
        ' and the next one's from-depth is filled with a placeholder row, and if the last interval
        ' ends above maxdepth, a placeholder is added from there down to maxdepth.
        Try
            ' Single quotes are doubled so that an apostrophe in a project or borehole name stays
            ' inside the SQL string literal. The same escaped values are used again in both INSERT
            ' statements.
            Dim safeProject As String = Replace(projectname, "'", "''")
            Dim safeBorehole As String = Replace(borehole, "'", "''")

            Dim qr As String
            ' Ordering by from-depth is required, because the gap test compares each row only with
            ' the row read just before it.
            qr = "SELECT " & fPar(tablename) & "." & fPar(ProjectFieldName) & ", " & fPar(tablename) & "." & fPar(BoreholeFieldName) & ", " & fPar(tablename) & "." & fPar(DepthFromFieldName) & ", " & fPar(tablename) & "." & fPar(DepthToFieldName) _
                & " FROM " & fPar(tablename) & " WHERE " & fPar(tablename) & "." & fPar(ProjectFieldName) & " = '" & safeProject & "' And " & fPar(tablename) & "." & fPar(BoreholeFieldName) & " = '" & safeBorehole & "'" _
                & "ORDER BY " & fPar(tablename) & "." & fPar(DepthFromFieldName) & ";"


            ' lastto holds the to-depth of the previous row. Because it starts at 0, a first
            ' interval that begins below 0 gets a blank from 0 down to its from-depth.
            Dim lastto As Double = 0
            Dim sql As String
            Dim myconnection As New MyDBConnection
            Dim myCommand As Object = myconnection.Connection.CreateCommand
            myCommand.CommandText = qr
            Using dr As Object = myCommand.ExecuteReader()
                Do While dr.Read()
                    ' Column 2 is the from-depth and column 3 the to-depth, matching the SELECT
                    ' order. Example: intervals 0-2 and 3-5 produce a blank row from 2 to 3.
                    If dr(2) <> lastto Then
                        ' Each placeholder is inserted while the reader is still open on this
                        ' query. The depths go through InvariantText before being placed in the
                        ' SQL text.
                        sql = "INSERT INTO " & fPar(tablename) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & sampfieldname & ") VALUES ('" & safeProject & "','" & safeBorehole & "'," & InvariantText(lastto) & "," & InvariantText(dr(2)) & ",'DUMMY BLANK SAMPLE')"
                        ExecuteSQL(sql, True, False, Nothing, Nothing)
                    End If
                    ' lastto follows the last row read, not the deepest to-depth seen so far, so
                    ' the result depends on the query order.
                    lastto = dr(3)
                Loop
            End Using
            ' A borehole with no rows leaves lastto at 0, so it gets a single blank from 0 to
            ' maxdepth.
            If maxdepth > lastto Then
                sql = "INSERT INTO " & fPar(tablename) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & sampfieldname & ") VALUES ('" & safeProject & "','" & safeBorehole & "'," & InvariantText(lastto) & "," & InvariantText(maxdepth) & ",'DUMMY BLANK SAMPLE')"
                ExecuteSQL(sql, True, False, Nothing, Nothing)
            End If
            myCommand.dispose()
            myconnection.Dispose()
        Catch ex As Exception
            ' Any failure ends the sub and is reported with the borehole name. Rows inserted
            ' before the failure are not removed here.
            FormatError(ex, "The error occurred on borehole while adding blanks " & borehole, False, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Converts a ESRI file to string format.
    ''' 
    '''    EG B0, GS29N, X, Y, Z
    '''            0     0 1126.65253 3751.96 82.165009
    '''            ncols 4
    '''            nrows 5
    '''            xllcorner 304487.5
    '''            yllcorner 6796102
    '''            cellsize 5
    '''            NODATA_value -9999 
    ''' </summary>
    ''' <param name="Infile"></param>
    ''' <param name="outfile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ESRIToString(ByVal Infile As String, ByVal outfile As String) As Boolean
        Dim NoofCols As Long
        Dim NoofRows As Long
        Dim xorig As Double
        Dim yorig As Double
        Dim cellsize As Double
        Dim nodata As String

        ' The writer is created before the reader, so the output file is created or emptied even
        ' if the input cannot be opened.
        Using wd As StreamWriter = New StreamWriter(outfile)
            Using rd As StreamReader = New StreamReader(Infile)
                Dim line As String
                line = rd.ReadLine()
                ' The six header lines are read in a fixed order: columns, rows, x corner, y
                ' corner, cell size and the no-data value. Each value is the second
                ' space-separated token, and Val turns text that does not parse into 0.
                NoofCols = Val(fParse(line, 2, " "))
                NoofRows = Val(fParse(rd.ReadLine(), 2, " "))
                xorig = Val(fParse(rd.ReadLine(), 2, " "))
                yorig = Val(fParse(rd.ReadLine(), 2, " "))
                cellsize = Val(fParse(rd.ReadLine(), 2, " "))
                nodata = (fParse(rd.ReadLine(), 2, " "))

                Dim r As Long
                Dim c As Long
                Dim filestr As String
                Dim linestr As String
                ' The header is followed by one text line per grid row, and each cell becomes one
                ' output line. For example, ncols 4 and nrows 5 give 20 lines of y, x and value.
                For r = 0 To NoofRows - 1
                    ' Progress is reported once per grid row.
                    HelpMessage("Processing Row : " & CStr(r))
                    linestr = rd.ReadLine()
                    For c = 0 To NoofCols - 1
                        filestr = ""
                        ' The first row is the top one, so row r maps to y = (nrows - 1 - r) *
                        ' cellsize + yorig and column c to x = c * cellsize + xorig, both counted
                        ' from the lower left corner. Example: nrows 5, cellsize 5, yorig 6796102,
                        ' xorig 304487.5, row 2 and column 3 give y 6796112 and x 304502.5. Y is
                        ' written before X.
                        filestr = filestr & CStr((NoofRows - 1 - r) * cellsize + yorig) & ","
                        filestr = filestr & CStr(c * cellsize + xorig) & ","
                        ' Column c is token c + 1 of the row text. It is passed through Val, so a
                        ' token that is not a number is written as 0.
                        filestr = filestr & Val(fParse(linestr, CInt(c) + 1, " "))
                        wd.Write(filestr + vbCrLf)
                    Next
                Next


            End Using
            wd.Close()
        End Using


    End Function

    ''' <summary>
    ''' Converts a geoeas grid to string format.
    ''' 
    '''    EG B0, GS29N, X, Y, Z
    '''            0     0 1126.65253 3751.96 82.165009
    ''' </summary>
    ''' <param name="Infile"></param>
    ''' <param name="outfile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GEOEASGridToString(ByVal Infile As String, ByVal outfile As String, ByVal xorig As Double, ByVal yorig As Double, ByVal zorig As Double, ByVal xsize As Double, ByVal ysize As Double, ByVal zsize As Double, ByVal nx As Long, ByVal ny As Long, ByVal nz As Long) As Boolean
        ' linenum counts data records from 1, and that count alone fixes each record's grid cell.
        Dim linenum As Long = 0
        Dim line As String
        Dim readln As String
        Using wd As StreamWriter = New StreamWriter(outfile)
            Using rd As StreamReader = New StreamReader(Infile)
                ' Two fixed header lines open the output, in the same framing used by
                ' GEOEAStoString and the str branch of REblockGEOEAS.
                wd.Write("Geoeasgridtostring,28-Apr-07,VelneBex, " + vbCrLf)
                wd.Write("0,           0.000,           0.000,           0.000,           0.000,           0.000,           0.000 " + vbCrLf)
                ' The title line and the field-count line are read here, and the loop below skips
                ' the field-name lines. This leaves the reader on the first data record.
                readln = rd.ReadLine()
                Dim nofields As Long = Val(RemoveSpaces(rd.ReadLine()))

                Dim i As Long
                For i = 1 To nofields
                    line = rd.ReadLine()
                Next
                ' Records are expected in grid order, with x changing fastest, then y, then z, and
                ' exactly one line per cell. A missing line shifts every later record into the
                ' wrong cell.
                Do
                    line = rd.ReadLine()
                    If line Is Nothing Then Exit Do
                    linenum = linenum + 1
                    Dim r As Long
                    r = linenum
                    Dim ix, iy, iz As Long
                    ' The record number r is split into layer, row and column. Example: with nx 4,
                    ' ny 3 and r 14, iz = 1 + Int(13/12) = 2, iy = 1 + Int(1/4) = 1, and ix = 14 -
                    ' 12 - 0 = 2.
                    iz = 1 + Int((r - 1) / (nx * ny))
                    iy = 1 + Int((r - 1 - ((iz - 1) * nx * ny)) / nx)
                    ix = r - (((iz - 1) * nx * ny)) - (iy - 1) * nx
                    Dim x, y, z As Double
                    ' Coordinates are block centres measured from the lower origin corner. For
                    ' example, xorig 100, xsize 10 and ix 2 give x = 100 + 10 + 5 = 115.
                    z = zorig + (iz - 1) * zsize + (zsize / 2)
                    x = xorig + (ix - 1) * xsize + (xsize / 2)
                    y = yorig + (iy - 1) * ysize + (ysize / 2)
                    ' Each line begins with 1, then y, x and z in that order, followed by every
                    ' field of the record in its original order.
                    readln = "1" & "," & Val(y) & "," & Val(x) & "," & Val(z) & ","
                    For i = 1 To nofields
                        readln = readln + fParse(line, i, " ") & ","
                    Next
                    readln = readln & vbCrLf
                    wd.Write(readln)
                Loop While Not line Is Nothing
                rd.Close()
            End Using
            ' Two closing zero lines end the file, and the second carries END.
            wd.Write("0, " & "0.000, " & "0.000, " & "0.000," + vbCrLf)
            wd.Write("0, " & "0.000, " & "0.000, " & "0.000, " + "END" + vbCrLf)
            wd.Close()
        End Using


    End Function
    ''' <summary>
    ''' Converts a geoeas file to string format.
    ''' 
    '''    EG B0, GS29N, X, Y, Z
    '''            0     0 1126.65253 3751.96 82.165009
    ''' </summary>
    ''' <param name="Infile"></param>
    ''' <param name="outfile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GEOEAStoString(ByVal Infile As String, ByVal outfile As String) As Boolean
        Dim linenum As Long = 0
        Dim line As String
        Dim readln As String
        Dim tmparr() As String, numfields As Object
        Dim i As Long
        Dim x, y, z As Long
        readln = ""

        Using wd As StreamWriter = New StreamWriter(outfile)
            Using rd As StreamReader = New StreamReader(Infile)
                ' The first line is a title and is discarded. The second line gives the number of
                ' field-name lines that follow.
                line = rd.ReadLine()
                line = rd.ReadLine()
                numfields = Val(line)
                ' The array is sized numfields + 1, so field names sit at indices 1 through
                ' numfields.
                ReDim tmparr(numfields)
                For i = 1 To numfields
                    tmparr(i) = rd.ReadLine()
                    ' Coordinate names are matched without regard to case. If a name is absent,
                    ' its index stays 0; 0 matches no field in the exclusion test below, so every
                    ' field is then appended.
                    If UCase(tmparr(i)) = UCase("X") Then x = i
                    If UCase(tmparr(i)) = UCase("Y") Then y = i
                    If UCase(tmparr(i)) = UCase("Z") Then z = i

                Next
                wd.Write("GSLIB,,, " + vbCrLf)
                wd.Write("0,           0.000,           0.000,           0.000,           0.000,           0.000,           0.000 " + vbCrLf)
                Do
                    line = rd.ReadLine()
                    If line Is Nothing Then Exit Do
                    ' Coordinates move to the front as y, x, z. For example, the record "100 200 5
                    ' 1.2" with fields X Y Z AU becomes "1,200,100,5,1.2,".
                    readln = "1," & Val(fParse(line, y, " ")) & "," & Val(fParse(line, x, " ")) & "," & Val(fParse(line, z, " ")) & ","
                    For i = 1 To numfields
                        If Not (i = x) And Not (i = y) And Not (i = z) Then
                            readln = readln & fParse(line, i, " ") & ","
                        End If
                    Next
                    wd.Write(readln + vbCrLf)
                Loop While Not line Is Nothing
                ' The closing zero lines are written only after the reader reaches end of file.
                wd.Write("0, " & "0.000, " & "0.000, " & "0.000," + vbCrLf)
                wd.Write("0, " & "0.000, " & "0.000, " & "0.000, " + "END" + vbCrLf)
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Reblocks a geoeas
    ''' the origin point is the bottom left back corner of the block
    '''   sizez = 5
    '''    sizex = 10
    '''    Sizey = 15
    '''    Xorig = 5
    '''    Yorig = 5
    '''    zorig = 2.5
    ''' </summary>
    ''' <param name="Infile"></param>
    ''' <param name="outfile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function REblockGEOEAS(ByVal Infile As String, ByVal outfile As String, ByVal Iny As Single, ByVal Inx As Single, ByVal Inz As Single, ByVal Insizey As Single, ByVal Insizex As Single, ByVal Insizez As Single, ByVal Inny As Long, ByVal Innx As Long, ByVal Innz As Long, ByVal targy As Single, ByVal targx As Single, ByVal targz As Single, ByVal targsizey As Single, ByVal targsizex As Single, ByVal targsizez As Single, ByVal targny As Long, ByVal targnx As Long, ByVal targnz As Long) As Boolean
        Try
            ' fAddXYZtoGeoEAS is given the input grid definition and writes Temp.dat to the
            ' current working directory. All later reading uses Temp.dat, and Infile appears again
            ' only in the .dat title.
            fAddXYZtoGeoEAS(Infile, "Temp.dat", Iny, Inx, Inz, Insizey, Insizex, Insizez, Inny, Innx, Innz)
            Using rd As StreamReader = New StreamReader("Temp.dat")

                Dim Title, line As String
                Dim tmparr() As String, numfields As Long
                Dim i As Long
                Dim x, y, z As Long
                ' The header is parsed the same way as in GEOEAStoString: the title, the field
                ' count, then the names, with x, y and z set to the indices of the coordinate
                ' fields.
                Title = rd.ReadLine()
                numfields = Val(rd.ReadLine())
                ReDim tmparr(numfields)
                For i = 1 To numfields
                    tmparr(i) = rd.ReadLine()
                    If UCase(tmparr(i)) = UCase("X") Then x = i
                    If UCase(tmparr(i)) = UCase("Y") Then y = i
                    If UCase(tmparr(i)) = UCase("Z") Then z = i

                Next
                Dim tmpx, tmpy, tmpz As Single
                Dim tmpindx, tmpindy, tmpindz As Long
                ' Grid is dimensioned from 0 to each target count, but only indices from 1 upward
                ' are filled and written. This lets a cell index equal its 1-based block number.
                Dim Grid(targnx, targny, targnz) As GridNode

                For tmpindx = 1 To targnx
                    For tmpindy = 1 To targny
                        For tmpindz = 1 To targnz
                            Grid(tmpindx, tmpindy, tmpindz).Counter = 0
                            ' Each block gets one running sum per field index. The slots for the
                            ' coordinate indices are never used.
                            ReDim Grid(tmpindx, tmpindy, tmpindz).values(numfields)
                            ' Block centres are measured from the target origin. With targx 5 and
                            ' targsizex 10, block 1 has centre 5 + 10 - 5 = 10 and block 2 has
                            ' centre 20.
                            Grid(tmpindx, tmpindy, tmpindz).x = targx + ((tmpindx * targsizex) - (targsizex / 2))
                            Grid(tmpindx, tmpindy, tmpindz).y = targy + ((tmpindy * targsizey) - (targsizey / 2))
                            Grid(tmpindx, tmpindy, tmpindz).z = targz + ((tmpindz * targsizez) - (targsizez / 2))
                        Next
                    Next
                Next

                Dim redpt As Long = 0
                Do
                    line = rd.ReadLine()
                    If line Is Nothing Then Exit Do
                    tmpx = Val(fParse(line, x, " "))
                    tmpy = Val(fParse(line, y, " "))
                    tmpz = Val(fParse(line, z, " "))
                    ' Int rounds down, so a point below the origin gets index 0 or less and the
                    ' range test drops it. Example: targx 5, size 10 and x 27 give Int(2.2) + 1 =
                    ' 3.
                    tmpindx = Int((tmpx - targx) / targsizex) + 1
                    tmpindy = Int((tmpy - targy) / targsizey) + 1
                    tmpindz = Int((tmpz - targz) / targsizez) + 1
                    ' Points outside the target grid are skipped without notice. Coordinate fields
                    ' are not summed, because the block centre replaces them in the output.
                    If tmpindx > 0 And tmpindx <= targnx And tmpindy > 0 And tmpindy <= targny And tmpindz > 0 And tmpindz <= targnz Then
                        Grid(tmpindx, tmpindy, tmpindz).Counter = Grid(tmpindx, tmpindy, tmpindz).Counter + 1
                        For i = 1 To numfields
                            If Not (i = x) And Not (i = y) And Not (i = z) Then
                                Grid(tmpindx, tmpindy, tmpindz).values(i) = Grid(tmpindx, tmpindy, tmpindz).values(i) + Val(fParse(line, i, " "))
                            End If
                        Next
                    End If
                    redpt = redpt + 1
                    ' Progress is reported every 1000 records read, whether or not a record landed
                    ' in the grid.
                    If redpt / 1000 = Int(redpt / 1000) Then
                        HelpMessage("Read " & CStr(redpt) & " Lines")
                    End If
                Loop While Not line Is Nothing

                redpt = 0
                For tmpindx = 1 To targnx
                    For tmpindy = 1 To targny
                        For tmpindz = 1 To targnz
                            ' Each sum is divided by its block's point count to give a mean.
                            ' Blocks with Counter 0 skip the division and are left out of every
                            ' output format.
                            If Grid(tmpindx, tmpindy, tmpindz).Counter > 0 Then
                                For i = 1 To numfields
                                    If Not (i = x) And Not (i = y) And Not (i = z) Then
                                        Grid(tmpindx, tmpindy, tmpindz).values(i) = Grid(tmpindx, tmpindy, tmpindz).values(i) / Grid(tmpindx, tmpindy, tmpindz).Counter
                                    End If
                                Next
                            End If
                            redpt = redpt + 1
                            If redpt / 1000 = Int(redpt / 1000) Then
                                HelpMessage("Averaged " & CStr(redpt) & " Blocks")
                            End If
                        Next
                    Next
                Next

                ' The output format is picked from the last three characters of outfile, compared
                ' with case. A name that ends in anything other than dat, csv or str writes
                ' nothing, but the final message still names the file.
                If Right(outfile, 3) = "dat" Then
                    redpt = 0
                    Using wd As StreamWriter = New StreamWriter(outfile)
                        line = "Reblock of " & Infile
                        wd.Write(line + vbCrLf)
                        ' The field count written is numfields + 1. X, Y and Z take the place of
                        ' the three coordinate fields, and n, the point count, is the added
                        ' column.
                        line = CStr(numfields + 1)
                        wd.Write(line + vbCrLf)
                        line = "X"
                        wd.Write(line + vbCrLf)
                        line = "Y"
                        wd.Write(line + vbCrLf)
                        line = "Z"
                        wd.Write(line + vbCrLf)
                        line = "n"
                        wd.Write(line + vbCrLf)
                        For i = 1 To numfields
                            If Not (i = x) And Not (i = y) And Not (i = z) Then
                                line = tmparr(i)
                                wd.Write(line + vbCrLf)
                            End If
                        Next
                        For tmpindx = 1 To targnx
                            For tmpindy = 1 To targny
                                For tmpindz = 1 To targnz
                                    If Grid(tmpindx, tmpindy, tmpindz).Counter > 0 Then
                                        ' Each block line holds the centre x, y and z, the point
                                        ' count, and then the means, space-separated in the same
                                        ' order as the names written above.
                                        line = Grid(tmpindx, tmpindy, tmpindz).x & " " & Grid(tmpindx, tmpindy, tmpindz).y & " " & Grid(tmpindx, tmpindy, tmpindz).z & " " & Grid(tmpindx, tmpindy, tmpindz).Counter & " "
                                        For i = 1 To numfields
                                            If Not (i = x) And Not (i = y) And Not (i = z) Then
                                                line = line & CStr(Grid(tmpindx, tmpindy, tmpindz).values(i)) & " "
                                            End If
                                        Next
                                        wd.Write(line + vbCrLf)
                                        redpt = redpt + 1
                                        If redpt / 1000 = Int(redpt / 1000) Then
                                            HelpMessage("Written " & CStr(redpt) & " Blocks")
                                        End If
                                    End If
                                Next
                            Next
                        Next
                    End Using
                End If

                If Right(outfile, 3) = "csv" Then
                    redpt = 0
                    ' The csv header uses the same column order as the .dat output, but as a
                    ' single comma-separated line.
                    Dim errortxt As String = "X,Y,Z,PointCount,"
                    Using wd As StreamWriter = New StreamWriter(outfile)
                        For i = 1 To numfields
                            If Not (i = x) And Not (i = y) And Not (i = z) Then
                                errortxt = errortxt & tmparr(i) & ","
                            End If
                        Next
                        wd.Write(errortxt + vbCrLf)

                        For tmpindx = 1 To targnx
                            For tmpindy = 1 To targny
                                For tmpindz = 1 To targnz
                                    If Grid(tmpindx, tmpindy, tmpindz).Counter > 0 Then
                                        errortxt = Grid(tmpindx, tmpindy, tmpindz).x & "," & Grid(tmpindx, tmpindy, tmpindz).y & "," & Grid(tmpindx, tmpindy, tmpindz).z & "," & Grid(tmpindx, tmpindy, tmpindz).Counter & ","

                                        For i = 1 To numfields
                                            If Not (i = x) And Not (i = y) And Not (i = z) Then
                                                errortxt = errortxt & CStr(Grid(tmpindx, tmpindy, tmpindz).values(i)) & ","
                                            End If
                                        Next
                                        wd.Write(errortxt + vbCrLf)
                                        redpt = redpt + 1
                                        If redpt / 1000 = Int(redpt / 1000) Then
                                            HelpMessage("Written " & CStr(redpt) & " Blocks")
                                        End If
                                    End If
                                Next
                            Next
                        Next

                    End Using
                End If

                If Right(outfile, 3) = "str" Then
                    redpt = 0
                    Dim errortxt As String = "X,Y,Z,PointCount,"
                    Using wd As StreamWriter = New StreamWriter(outfile)
                        ' This replaces the csv-style starting text of errortxt with the first of
                        ' the two fixed header lines used by the string format.
                        errortxt = "vgbreblock0,22-Mar-07,, "
                        wd.Write(errortxt + vbCrLf)
                        errortxt = "0,           0.000,           0.000,           0.000,           0.000,           0.000,           0.000"
                        wd.Write(errortxt + vbCrLf)
                        For tmpindx = 1 To targnx
                            For tmpindy = 1 To targny
                                For tmpindz = 1 To targnz
                                    If Grid(tmpindx, tmpindy, tmpindz).Counter > 0 Then
                                        ' As in GEOEAStoString, y comes before x. The point count
                                        ' is the first value after z, and the means follow it.
                                        errortxt = "1," & Grid(tmpindx, tmpindy, tmpindz).y & "," & Grid(tmpindx, tmpindy, tmpindz).x & "," & Grid(tmpindx, tmpindy, tmpindz).z & "," & Grid(tmpindx, tmpindy, tmpindz).Counter & ","

                                        For i = 1 To numfields
                                            If Not (i = x) And Not (i = y) And Not (i = z) Then
                                                errortxt = errortxt & CStr(Grid(tmpindx, tmpindy, tmpindz).values(i)) & ","
                                            End If
                                        Next
                                        wd.Write(errortxt + vbCrLf)
                                        redpt = redpt + 1
                                        If redpt / 1000 = Int(redpt / 1000) Then
                                            HelpMessage("Written " & CStr(redpt) & " Blocks")
                                        End If
                                    End If

                                Next
                            Next
                        Next
                        errortxt = "0, " & "0.000, " & "0.000, " & "0.000, "
                        wd.Write(errortxt + vbCrLf)
                        errortxt = "0, " & "0.000, " & "0.000, " & "0.000, " + "END "
                        wd.Write(errortxt + vbCrLf)
                    End Using

                    ' The column meanings are reported through HelpMessage, because the str output
                    ' has no line of field names.
                    HelpMessage("D1 - Point Count")
                    For i = 1 To numfields
                        If Not (i = x) And Not (i = y) And Not (i = z) Then
                            HelpMessage("D" & CStr(i - 2) & " - " & tmparr(i))
                        End If
                    Next

                End If
            End Using


            HelpMessage("Written results to file " & outfile)

        Catch ex As Exception
            ' Any failure, including a missing Temp.dat or a bad header, is reported without a
            ' custom message.
            FormatError(ex, "", False, 0)
        End Try

    End Function

    ''' <summary>
    ''' Reads the given file and returns the file headers
    ''' </summary>
    ''' <param name="infile"></param>
    ''' <param name="NoOfLines"></param>
    ''' <returns></returns>
    Public Function ReadFileHeader(ByVal infile As String, ByVal NoOfLines As Long) As String
        ' The first NoOfLines lines are joined, each ending in a carriage return, and the result
        ' is also copied to the clipboard. Reading past the end of file adds only a carriage
        ' return. An error while reading leaves the return value empty.
        ReadFileHeader = ""
        Dim headers As String = ""
        Try
            Using rd As StreamReader = New StreamReader(infile)
                Dim i As Long
                For i = 1 To NoOfLines
                    headers = headers + rd.ReadLine() & Chr(13)
                Next
            End Using
            ReadFileHeader = headers
            Clipboard.SetText(headers)

        Catch e As Exception
            FormatError(e, "", False, 0)
        End Try
    End Function


    ''' <summary>
    ''' Saves form entries for later recall (any textbox only - case sensitive) 
    ''' The intention is to save any values entered in any form text boxes so
    ''' they can be restored when the form loads again - saves retyping the same
    ''' values over and over again when users process several dataset successively.
    ''' </summary>
    Public Sub SaveFormEntries(ByVal FormName As Form)

        ' Make sure we have somewhere to put it
        If IsNothing(CurrentDBDefFile) Then CurrentDBDefFile = "Default"
        ' Values are stored in the ini section named after the form and keyed by control name.
        ' Controls that share a name in different containers therefore overwrite each other's
        ' entries.
        Dim myIniFile As New IniFile(CurrentDBDefFile)

        Dim fctrlist As New List(Of Control)
        ' Each control type gets a fresh list, because FindControlRecursive appends to the list it
        ' is given rather than making a new one.
        For Each e As TextBox In FindControlRecursive(fctrlist, FormName, GetType(TextBox))
            myIniFile.WriteString(FormName.Name, e.Name, e.Text)
        Next

        Dim fctrlist1 As New List(Of Control)
        For Each e As Windows.Forms.ComboBox In FindControlRecursive(fctrlist1, FormName, GetType(Windows.Forms.ComboBox))
            myIniFile.WriteString(FormName.Name, e.Name, e.Text)
        Next


        Dim fctrlist2 As New List(Of Control)
        For Each e As RadioButton In FindControlRecursive(fctrlist2, FormName, GetType(RadioButton))
            ' Radio buttons and check boxes store their checked state as the text True or False,
            ' not their caption.
            myIniFile.WriteString(FormName.Name, e.Name, e.Checked.ToString)
        Next

        Dim fctrlist3 As New List(Of Control)
        For Each e As CheckBox In FindControlRecursive(fctrlist3, FormName, GetType(CheckBox))
            myIniFile.WriteString(FormName.Name, e.Name, e.Checked.ToString)
        Next

    End Sub
    ''' <summary>
    ''' http://www.codeproject.com/KB/vb/ControlExtensions.aspx
    ''' </summary>
    ''' <param name="list"></param>
    ''' <param name="parent"></param>
    ''' <param name="ctrlType"></param>
    ''' <returns></returns>
    Public Function FindControlRecursive(ByVal list As List(Of Control), ByVal parent As Control, ByVal ctrlType As System.Type) As List(Of Control)
        If parent Is Nothing Then Return list
        ' The test is for an exact type match, so controls derived from ctrlType are not
        ' collected.
        If parent.GetType Is ctrlType Then
            list.Add(parent)
        End If
        ' The search is depth-first: a parent is added before its children, and every nested
        ' container is searched.
        For Each child As Control In parent.Controls
            FindControlRecursive(list, child, ctrlType)
        Next
        ' The caller's list is returned with all matches appended, so callers can use either the
        ' list they passed in or the return value.
        FindControlRecursive = list
    End Function


#End Region  ' General Functions: Geo-EAS

End Module
