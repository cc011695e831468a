' Gathers general helpers: a borehole maximum-depth lookup, bitmap copying and legend-image
' loading, path and file-name string splitting, numeric and date range tests, and filling combo
' boxes, grid columns and tree nodes with table and field names. The name-list helpers read no
' database themselves; they walk the cached CurrentDatabaseTablesSchema,
' CurrentDatabaseViewsSchema and CurrentDatabaseFieldsSchema tables, so those must be loaded
' before they are called. In those schema rows, column 2 holds the table name, column 3 the table
' type or field name. Most helpers report failures through FormatError or return a default value
' rather than throwing.
Imports System.Drawing.Text
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports devDept.Geometry
Partial Module GeneralFunctions

#Region "General Functions"

  Function CheckCalcMaxDepth(ByVal Project As String, ByVal Borehole As String) As Double
    Dim CheckMaxDepth As Double
    Dim cn As Globals.MyDBConnection = Nothing
    Try
      cn = New Globals.MyDBConnection()
      Using command = cn.Connection.CreateCommand()
      ' Quotes inside Borehole and Project are doubled before being placed in the literal, so a
      ' name like O'Neil stays one string value.
      Dim DBQuery As String = ""
      Dim TestType As Type
      DBQuery = "SELECT " & fPar(BoreholeTableName) & "." & MaxDepthFieldName & " FROM " & fPar(BoreholeTableName) _
                & " WHERE " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "' AND " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "' "
      command.CommandText = DBQuery
      Using rdr = command.ExecuteReader
        ' Only the first matching row is read; Exit Try skips the prompt and still runs Finally,
        ' returning the stored depth when it is positive.
        rdr.Read()
        TestType = rdr.Item(0).GetType
        If Not rdr.Item(0).GetType.Equals(GetType(System.DBNull)) Then
          CheckMaxDepth = rdr.Item(0)
          If Val(CheckMaxDepth) > 0 Then
            Exit Try
          End If
        End If

        ' Reached for a null or non-positive depth. The value returned is still what was read:
        ' zero for null, or the stored non-positive number. Any exception is caught silently and
        ' the same value is returned.
        If MsgBox("Maximum depth missing from this borehole, calculate from interval tables?", vbQuestion + vbYesNo) = vbYes Then
          UpdateMaxDepth(Project, Borehole)
        End If
      End Using
      End Using
    Catch ex As Exception
    Finally
      If cn IsNot Nothing Then cn.Dispose()
    End Try
    Return CheckMaxDepth
  End Function

  Function copyRect(ByVal srcpic As System.Drawing.Graphics, ByVal width As Double, ByVal height As Double, ByVal rect As RectangleF) As Bitmap
    ' The destination takes the width and height arguments, but BitBlt copies only rect's size
    ' from rect's position to its top-left corner.
    Dim dest As New Bitmap(CInt(width), CInt(height), srcpic)
    Dim g As Graphics = Graphics.FromImage(dest)
    Dim hdcsrc As IntPtr = srcpic.GetHdc
    Dim hdcdest As IntPtr = g.GetHdc
    BitBlt(hdcdest, 0, 0, CInt(rect.Width), CInt(rect.Height), hdcsrc, CInt(rect.X), CInt(rect.Y), &HCC0020)
    ' A clone is returned so that dest can be disposed here. The caller's srcpic is also disposed,
    ' so it cannot be used after this call.
    copyRect = CType(dest.Clone(), Bitmap)
    srcpic.ReleaseHdc(hdcsrc)
    g.ReleaseHdc(hdcdest)
    srcpic.Dispose()
    g.Dispose()
    dest.Dispose()
  End Function

  Function fProgramFiles() As String

    Return _
      Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)

  End Function

  Public Function fMyDocs() As String

    Return _
      Environment.GetFolderPath(Environment.SpecialFolder.Personal)

  End Function

  Function Helpfolder() As String
    Return fMyDocs() & "\" & "VelneBex Files" & "\" & "Help" & "\"
  End Function

  Function Licencesfolder() As String
    Return fMyDocs() & "\" & "VelneBex Files" & "\" & "Licences" & "\"
  End Function

  Function TempFolder() As String
    Return System.IO.Path.GetTempPath
  End Function

  Function IsTextFile(Filename As String) As Boolean
    IsTextFile = False
    Try
      ' Takes the text after the last dot. With no dot InStrRev gives 0 and the whole name is
      ' tested, so a bare "log" or "txt" also counts as text.
      Select Case UCase(Mid(Filename, InStrRev(Filename, ".") + 1))
        Case "TXT", "CSV", "DBDEF", "BHLOG", "BAT", "DAT", "ASC", "HTM", "HTML", "XML",
        "LAS", "LOG", "NOT"
          IsTextFile = True
      End Select
    Catch ex As Exception
    End Try
  End Function

  Function GetImageFromCode(Code As String, createcodes As Boolean) As Image
    Dim newimage As Image = Nothing
    Try
      ' Slashes in a code become underscores in the file name, so "SA/GR" maps to SA_GR.bmp. A
      ' missing file gets a 32x32 random-colour bitmap only when createcodes is set; otherwise
      ' Nothing is returned.
      If Not My.Computer.FileSystem.FileExists(VGLegendBitmapsFolder & "\" & ReplaceChar(Code, "/", "_") & ".bmp") And createcodes Then CreateBlankBitmap(VGLegendBitmapsFolder & "\" & ReplaceChar(Code, "/", "_") & ".bmp", GetRandomColor(), 32, 32)
      If My.Computer.FileSystem.FileExists(VGLegendBitmapsFolder & "\" & ReplaceChar(Code, "/", "_") & ".bmp") Then
        Using fs As New FileStream(VGLegendBitmapsFolder & "\" & ReplaceChar(Code, "/", "_") & ".bmp", FileMode.Open, FileAccess.Read)
          Using img As Image = Image.FromStream(fs)
            ' Copying into a new Bitmap lets the stream close, so the .bmp file is not held open
            ' while the image is in use.
            newimage = New Bitmap(img)
          End Using
        End Using
      End If
    Catch ex As Exception
      ' On any failure a white error.bmp is (re)written and loaded instead; an exception here is
      ' not caught.
      CreateBlankBitmap(VGLegendBitmapsFolder & "\" & "error.bmp", Color.White, 32, 32)
      Using fs As New FileStream(VGLegendBitmapsFolder & "\" & "error.bmp", FileMode.Open, FileAccess.Read)
        Using img As Image = Image.FromStream(fs)
          newimage = New Bitmap(img)
        End Using
      End Using
    End Try
    Return newimage
  End Function

  Function fFolderFromFullPath(FullPath As String) As String
    fFolderFromFullPath = ""
    Dim i As Integer
    ' Scans backwards and keeps the trailing backslash: "C:\a\b.txt" gives "C:\a\", and a path
    ' with no backslash gives "".
    For i = Len(FullPath) To 1 Step -1
      If Mid(FullPath, i, 1) = "\" Then
        fFolderFromFullPath = Left(FullPath, i)
        Exit For
      End If
    Next
  End Function

  Function RemoveFileExt(filename As String) As String
    Dim i As Integer
    RemoveFileExt = ""
    ' Cuts at the first dot, so "a.b.c" gives "a"; a name without a dot gives "".
    For i = 1 To Len(filename)
      If Mid(filename, i, 1) = "." Then
        RemoveFileExt = Left(filename, i - 1)
        Exit For
      End If
    Next
  End Function

  Function ReturnFileNameNoExt(filename As String) As String
    Dim i As Integer
    Dim j As Long, PeriodPost As Long
    ReturnFileNameNoExt = ""
    ' Records the last separator (j) and the last dot. A dot at or before j is ignored, so
    ' "C:\d.x\file" gives "file" and "C:\a\b.tar.gz" gives "b.tar".
    For i = 1 To Len(filename)
      If Mid(filename, i, 1) = "." Then
        PeriodPost = i
      End If
      If Mid(filename, i, 1) = "\" Or Mid(filename, i, 1) = IO.Path.DirectorySeparatorChar Then
        j = i
      End If
    Next
    If PeriodPost <= j Then PeriodPost = Len(filename) + 1
    ReturnFileNameNoExt = Mid(filename, j + 1, PeriodPost - j - 1)
  End Function

  Function ReturnFileExt(filename As String) As String
    Dim i As Integer
    Dim PeriodPost As Long
    ReturnFileExt = ""
    Try
      For i = 1 To Len(filename)
        If Mid(filename, i, 1) = "." Then
          PeriodPost = i
        End If
      Next
      ' Everything after the last dot in the whole string, up to 99 characters; with no dot
      ' PeriodPost stays 0 and the full string is returned.
      ReturnFileExt = Mid(filename, PeriodPost + 1, 99)
    Catch ex As Exception
    End Try
  End Function

  Function ReturnFileNameNoFolders(filename As String) As String
    Dim i As Integer
    Dim j As Long
    ReturnFileNameNoFolders = ""
    For i = 1 To Len(filename)
      If Mid(filename, i, 1) = "\" Or Mid(filename, i, 1) = IO.Path.DirectorySeparatorChar Then
        j = i
      End If
    Next
    ' Text after the last separator; with none j is 0 and the whole string comes back.
    ReturnFileNameNoFolders = Mid(filename, j + 1, Len(filename) - j)
  End Function

  Function ReturnFolders(filename As String) As String
    Dim i As Integer
    Dim j As Long
    ReturnFolders = ""
    For i = 1 To Len(filename)
      If Mid(filename, i, 1) = "\" Or Mid(filename, i, 1) = IO.Path.DirectorySeparatorChar Then
        j = i
      End If
    Next
    ' Unlike fFolderFromFullPath, the last separator is dropped: "C:\a\b.txt" gives "C:\a", and no
    ' separator gives "".
    ReturnFolders = Left(filename, Math.Max(j - 1, 0))
  End Function

  Function fParse(ByVal inString As String, ByVal ListIndex As Integer, ByVal Separator As String) As String
    If IsNothing(inString) = True Then
      Return ""
    End If
    Dim sReturn As String = "" ' Return unmatched
    On Error GoTo ParseError
    Dim sParse As String()
    sParse = Nothing

    ' ListIndex is 1-based: fParse("a,b,c", 2, ",") returns "b". An index of 0 or past the last
    ' item raises an error that jumps to ParseError and returns "".
    sParse = inString.Split(Separator)

    Return sParse(ListIndex - 1)
ParseError:
    Return ""
  End Function

  Function IsBetween(FromNum As Double, ToNum As Double, TestNum As Double) As Boolean
    ' Exclusive of both limits and accepts them in either order: IsBetween(10, 2, 5) is True,
    ' while a TestNum equal to either limit is False.
    If TestNum > FromNum And TestNum < ToNum Then
      IsBetween = True
    Else
      IsBetween = False
      If TestNum < FromNum And TestNum > ToNum Then IsBetween = True Else IsBetween = False
    End If
  End Function

  Function IsBetweenIncludeLimits(FromNum As Double, ToNum As Double, TestNum As Double) As Boolean
    ' Same two-order test as IsBetween, but a value equal to either limit counts as inside.
    If TestNum >= FromNum And TestNum <= ToNum Then
      IsBetweenIncludeLimits = True
    Else
      IsBetweenIncludeLimits = False
      If TestNum <= FromNum And TestNum >= ToNum Then IsBetweenIncludeLimits = True Else IsBetweenIncludeLimits = False
    End If
  End Function

  Function IsBetweenDateIncludeLimits(FromDate As System.DateTime, Todate As System.DateTime, TestDate As System.DateTime) As Boolean
    ' Only an ascending range works here; when FromDate is later than Todate the result is always
    ' False.
    If TestDate >= FromDate And TestDate <= Todate Then
      IsBetweenDateIncludeLimits = True
    Else
      IsBetweenDateIncludeLimits = False
    End If
  End Function

  Function IsGreaterThanLowerLimitandLessThanOrEqualUpperLimit(FromNum As Double, ToNum As Double, TestNum As Double) As Boolean
    ' The larger limit is included and the smaller excluded, whichever order they are passed in:
    ' (10, 20, 20) and (20, 10, 20) are True, (10, 20, 10) is False.
    If TestNum > FromNum And TestNum <= ToNum Then
      IsGreaterThanLowerLimitandLessThanOrEqualUpperLimit = True
    Else
      IsGreaterThanLowerLimitandLessThanOrEqualUpperLimit = False
      If TestNum <= FromNum And TestNum > ToNum Then
        IsGreaterThanLowerLimitandLessThanOrEqualUpperLimit = True
      Else
        IsGreaterThanLowerLimitandLessThanOrEqualUpperLimit = False
      End If
    End If
  End Function

  Sub AddTableNamesAsItems(ControlName As ComboBox)
    Try

      ControlName.Items.Clear()
      For Each dsrow As DataRow In CurrentDatabaseTablesSchema.Rows
        ' Only base tables are listed, and names starting with "tmp" are left out.
        If dsrow(3) = "TABLE" And Left(dsrow(2), 3) <> "tmp" Then ControlName.Items.Add(dsrow(2))
      Next dsrow
    Catch ex As Exception
      FormatError(ex, "", False, 0)
    End Try
  End Sub

  Sub AddTableNamesAsDataGridViewComboItems(ControlName As DataGridViewComboBoxColumn)
    Try

      ControlName.Items.Clear()
      For Each dsrow As DataRow In CurrentDatabaseTablesSchema.Rows
        If dsrow(3) = "TABLE" And Left(dsrow(2), 3) <> "tmp" Then ControlName.Items.Add(dsrow(2))
      Next dsrow
    Catch ex As Exception
      FormatError(ex, "", False, 0)
    End Try
  End Sub

  Function GetArrayOfIntervalTables() As String()
    Try
      ' Starts with one empty element, so when no interval table is found the result is a single
      ' "" rather than an empty array; the first match overwrites index 0. After an exception the
      ' function returns Nothing.
      Dim TempArray(0) As String
      TempArray(0) = ""
      Dim r As Integer = -1

      For Each dsrow As DataRow In CurrentDatabaseTablesSchema.Rows
        If dsrow(3) = "TABLE" Then
          If IsIntervalTable(dsrow(2)) Then
            r = r + 1
            ReDim Preserve TempArray(r)
            TempArray(r) = dsrow(2).ToString
          End If
        End If
      Next dsrow
      GetArrayOfIntervalTables = TempArray
    Catch ex As Exception
      FormatError(ex, "", False, 0)
    End Try
  End Function

  Sub AddIntervalTableNamesAsItems(ControlName As ComboBox)
    ControlName.Items.Clear()
    Try
      ' Reads the TableTypes list rather than the schema, so only tables known there can appear.
      For Each T As TableType In TableTypes
        If IsIntervalTable(T.TableName) Then ControlName.Items.Add(T.TableName)
      Next
    Catch ex As Exception
      FormatError(ex, "", False, 0)
    End Try
  End Sub

  Sub AddIntervalQueryNamesAsItems(ControlName As ComboBox, ClearItems As Boolean)
    Dim ini As New IniFile(CurrentDBDefFile)
    Try
      ' Queries are offered only when the current DBDEF file's UseQueries setting is exactly
      ' "True". Passing ClearItems as False lets views be appended after table names already in
      ' the box.
      If Not ini.GetString("Database", "UseQueries", "False") = "True" Then Exit Sub
      If ClearItems Then ControlName.Items.Clear()
      For Each DSRow As DataRow In CurrentDatabaseViewsSchema.Rows
        If DSRow(3) = "VIEW" Then
          Try
            ' An error checking one view is ignored so the remaining views are still listed.
            If IsIntervalTable(DSRow(2)) Then ControlName.Items.Add(DSRow(2))
          Catch ex As Exception
          End Try
        End If
      Next
    Catch ex As Exception
      FormatError(ex, "", False, 0)
    End Try
  End Sub


  Sub AddFieldNamesAsChildNodes(N As TreeNode, TableName As String, ImageIndex As Integer, SelectedImageIndex As Integer, NumericOnly As Boolean)
    Dim thenode As TreeNode
    Dim FieldName As String
    Try
      N.Nodes.Clear()

      For Each dsrow As DataRow In CurrentDatabaseFieldsSchema.Rows
        If dsrow(2) = TableName Then
          ' Record-keeping fields (project, borehole, sample number, import and modification
          ' details) are never shown as selectable nodes. Each node uses the field name as both
          ' key and text.
          If dsrow(3) <> "SubmissionNumber" And dsrow(3) <> ProjectFieldName And dsrow(3) <> BoreholeFieldName And dsrow(3) <> "ModifiedBy" And dsrow(3) <> "DateModified" And dsrow(3) <> "Type" And dsrow(3) <> "DateRecieved" And dsrow(3) <> "Batch" And dsrow(3) <> SampleNumberFieldName And dsrow(3) <> "LabFileName" And dsrow(3) <> "ImportAction" Then
            Select Case NumericOnly
              Case True
                If IsNumericField(TableName, dsrow(3)) Then thenode = N.Nodes.Add(dsrow(3), dsrow(3), ImageIndex, SelectedImageIndex)
              Case False
                thenode = N.Nodes.Add(dsrow(3), dsrow(3), ImageIndex, SelectedImageIndex)
            End Select
          End If
        End If
      Next dsrow

    Catch ex As Exception
      FormatError(ex, "", False, 0)
    End Try
  End Sub

  Sub AddAllFieldNamesAsItems(ControlName As ComboBox)
    Try

      ControlName.Items.Clear()
      ' Adds fields of every table, so a name used in several tables appears once per table.
      For Each dsrow As DataRow In CurrentDatabaseFieldsSchema.Rows
        ControlName.Items.Add(dsrow(3))
      Next dsrow
    Catch ex As Exception
      FormatError(ex, "", False, 0)
    End Try
  End Sub

  Function GetArrayOfFieldNames(TableName As String) As String()
    Dim ic As Integer = -1
    ' Same single-empty-element start as GetArrayOfIntervalTables: an unknown table yields {""};
    ' after an exception Nothing is returned.
    Dim TempArray(0) As String
    TempArray(0) = ""
    Try
      For Each DSRow As DataRow In CurrentDatabaseFieldsSchema.Rows
        If DSRow(2) = TableName Then
          ic = ic + 1
          ReDim Preserve TempArray(ic)
          TempArray(ic) = DSRow(3).ToString
        End If
      Next
      Return TempArray
    Catch ex As Exception
      FormatError(ex, "", False, 0)
      Return Nothing
    End Try
  End Function

  Function ReturnListOfAllFields(TableName As String) As List(Of String)
    Dim CurrentList As New List(Of String)
    Try
      ' An unknown table gives an empty list; after an exception the function falls through and
      ' returns Nothing.
      For Each DSRow As DataRow In CurrentDatabaseFieldsSchema.Rows
        If DSRow(2) = TableName Then
          CurrentList.Add(DSRow(3))
        End If
      Next
      Return CurrentList
    Catch ex As Exception
      FormatError(ex, "", False, 0)
    End Try
  End Function

#End Region

End Module
