Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Ports
Imports System.Math
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Geometry
Imports System.Text
Imports System.Data.OleDb
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports VelneBex.SamplingPointsFunctions
Imports VelneBex.FaceFunctions
Imports VelneBex.BlockFunction
Imports VelneBex.Functions.SpatialFunctions
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Shared
Imports MySql.Data.MySqlClient

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths

Partial Module GeneralFunctions

  ''' <summary>
  '''  Returns the list of numeric fields as a list of strings.
  ''' </summary>
  ''' <param name="TableName"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>

  Public Function ReturnListOfNumericFields(ByVal TableName As String) As List(Of String)
    Dim TextFields As New List(Of String)

    Try

      For Each DR As System.Data.DataRow In CurrentDatabaseFieldsSchema.Rows
        ' Schema column 2 holds the table name and column 3 holds the field name. This is the same
        ' layout used by every lookup in this module.
        If DR(2) = TableName Then
          If IsNumericField(TableName, DR(3)) = True Then
            TextFields.Add(DR(3))
          End If
        End If
      Next
      ' Returns an empty list when the table has no numeric fields. After an error the function
      ' ends without a Return and gives Nothing.
      Return TextFields
    Catch ex As Exception
      FormatError(ex, "", False, 0)

    End Try

  End Function
  Public Sub AddDateFieldNamesAsItems(ByVal ControlName As ComboBox, ByVal TableName As String, ByVal DefaultField As String)
    Try
      ControlName.Items.Clear()

      For Each DR As DataRow In CurrentDatabaseFieldsSchema.Rows
        ' And does not short-circuit, so IsDateTimeField is called for every schema row, even rows
        ' from other tables.
        If DR(2) = TableName And IsDateTimeField(TableName, DR(3)) Then
          ControlName.Items.Add(DR(3))
        End If
      Next

      ' The default is only selected if it exists and is a date field. Otherwise Text is not
      ' changed here.
      If CheckIfFieldExists(TableName, DefaultField) = True And IsDateTimeField(TableName, DefaultField) Then
        ControlName.Text = DefaultField
      End If
    Catch ex As Exception
      FormatError(ex, "", False, 0)

    End Try
  End Sub
  ''' <summary>
  ''' Adds all field names of a table to a combobox control to display to the user for data input.
  ''' </summary>
  ''' <param name="TableName"> Name of a project table to look up</param>
  ''' <param name="ControlName">Name of control object on the form to add the field names into. Should be a combobox control</param>
  ''' <remarks></remarks>
  Public Sub AddFieldNamesAsItems(ByVal ControlName As ComboBox, ByVal TableName As String)
    Try
      ControlName.Items.Clear()

      For Each DR As DataRow In CurrentDatabaseFieldsSchema.Rows
        If DR(2) = TableName Then
          ControlName.Items.Add(DR(3))
        End If
      Next
    Catch ex As Exception
      FormatError(ex, "", False, 0)

    End Try
  End Sub

  ''' <summary>
  ''' Adds all field names of a table to a Data Grid View comboBox cell control to display to the user for data input.
  ''' Sets the default value to the parameter DefaultText
  ''' </summary>
  ''' <param name="TableName">Name of table</param>
  ''' <param name="ControlName">Name of datagridview field that is a combobox cell</param>
  ''' <param name="DefaultText">Text of item to add to the list first (if not empty)</param>
  ''' <remarks></remarks>
  Public Sub AddFieldNamesAsDataGridComboItems(ByVal ControlName As DataGridViewComboBoxCell, ByVal TableName As String, ByVal DefaultText As String)
    Try
      ControlName.Items.Clear()

      ' The default is added before the field names, so it shows twice if it is also a field of
      ' the table.
      If DefaultText <> "" Then
        Try
          ControlName.Items.Add(DefaultText)
          ' A failure while setting the default is ignored, so the field list is still filled.
          ControlName.Value = DefaultText
        Catch ex As Exception

        End Try
      End If

      For Each DR As DataRow In CurrentDatabaseFieldsSchema.Rows
        If DR(2) = TableName Then
          ControlName.Items.Add(DR(3))
        End If
      Next

    Catch ex As Exception
      FormatError(ex, "", False, 0)

    End Try
  End Sub

  ''' <summary>
  ''' Adds all field names of a table to an array and returns them
  ''' </summary>
  ''' <param name="TableName">The name of a table</param>
  ''' <returns>string array</returns>
  ''' <remarks></remarks>
  Public Function ReturnFields(ByVal TableName As String)
    Dim FieldCount As Long
    Dim ListArray As String() = Nothing
    ReturnFields = Nothing

    Try
      For Each DR As DataRow In CurrentDatabaseFieldsSchema.Rows
        If DR(2) = TableName Then
          FieldCount = FieldCount + 1
          ' The array is 1-based: index 0 stays empty and the first field lands at 1. A table with
          ' no fields returns Nothing rather than an empty array.
          ReDim Preserve ListArray(FieldCount)
          ListArray(FieldCount) = DR(3)
        End If
      Next

      ReturnFields = ListArray

    Catch ex As Exception
      FormatError(ex, "", False, 0)

    End Try
  End Function

  ''' <summary>
  ''' Sets the values of the RS and GB as a color quickly, by first checking the variable is within boundaries (0-255)
  ''' </summary>
  ''' <param name="inint">An integer between 0 and 255</param>
  ''' <returns>inint limited to the range 0-255. Used for setting RGB values.</returns>
  ''' <remarks></remarks>
  Private Function max255(ByVal inint As Integer) As Integer
    Dim valueRange = inint
    'returns a value in the range 0-255.
    If valueRange < 0 Then
      Return 0
    ElseIf valueRange > 255 Then
      Return 255
    ElseIf valueRange > 0 AndAlso valueRange <= 255 Then
      Return inint
    End If
  End Function

  ''' <summary>
  ''' Deletes a file with a requested filename. Returns true if successful or false if failure
  ''' </summary>
  ''' <param name="FileName">Filename to be deleted, including path</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function DeleteFile(ByVal FileName As String, ByVal RecyclePrompt As Boolean) As Boolean
    Try
      If RecyclePrompt Then
        ' Both branches send the file to the Recycle Bin. RecyclePrompt only decides whether the
        ' confirmation dialog is shown. If the user cancels, an exception is raised and the
        ' function returns False.
        FileIO.FileSystem.DeleteFile(FileName, FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin)
      Else
        FileIO.FileSystem.DeleteFile(FileName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
      End If
      DeleteFile = True
    Catch ex As Exception
      DeleteFile = False
    End Try
  End Function

  ''' <summary>
  ''' Deletes a file with a requested filename. Returns true if successful or false if failure and suppresses prompts
  ''' </summary>
  ''' <param name="FileName">Filename to be deleted, including path</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function DeleteFileNoPrompts(ByVal FileName As String) As Boolean
    Try

      My.Computer.FileSystem.DeleteFile(FileName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)

      DeleteFileNoPrompts = True
    Catch ex As Exception
      DeleteFileNoPrompts = False
    End Try
  End Function


  ''' <summary>
  ''' Pauses the code running the module by X seconds, where X is the argument for SecondsToWait
  ''' </summary>
  ''' <param name="SecondsToWait">Amount of time to wait</param>
  ''' <remarks></remarks>
  Public Sub Wait(ByVal SecondsToWait As Integer)
    ' This blocks the calling thread, so the form freezes when it is called from the UI thread. A
    ' negative value makes Sleep throw. A value above 2147483 overflows the Integer product.
    System.Threading.Thread.Sleep(1000 * SecondsToWait)
  End Sub


  ''' <summary>
  ''' Converts from Points to m
  ''' </summary>
  ''' <param name="PointIn"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function PointToM(ByVal PointIn As Double) As Double
    ' There are 72 points per inch and 0.0254 m per inch, so 72 pt gives 0.0254 m.
    PointToM = ((PointIn / 72) * 0.0254)
  End Function

  ''' <summary>
  ''' Converts from M to Point
  ''' </summary>
  ''' <param name="mIn"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function MToPoint(ByVal mIn As Double) As Double
    ' 1 m is 1000 / 25.4 * 72, or about 2834.6 pt.
    MToPoint = (mIn * 1000 / 25.4) * 72
  End Function

  ''' <summary>
  ''' Converts from 100th of inches to Point
  ''' </summary>
  ''' <param name="hIn"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function hInToPoint(ByVal hIn As Double) As Double
    ' 100 hundredths of an inch is one inch, which is 72 pt.
    hInToPoint = (hIn / 100 * 72)
  End Function

  ''' <summary>
  ''' Converts from 100th of inches to mm
  ''' </summary>
  ''' <param name="hIn"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function hInTomm(ByVal hIn As Double) As Double
    ' 100 hundredths of an inch gives 25.4 mm.
    hInTomm = (hIn / 100 * 25.4)
  End Function

  ''' <summary>
  ''' Replaces illegal filename characters: /, \, . with -, -, _
  ''' </summary>
  ''' <param name="inString">String to be tested for characters</param>
  ''' <returns>Filename with converted characters</returns>
  ''' <remarks></remarks>
  Public Function ReplaceIllegalFilenameChars(ByVal inString) As String

    ' Dots are replaced too, so any extension in the name becomes "_ext". Pass the name without
    ' its extension.
    Return ReplaceChar(ReplaceChar(ReplaceChar(inString, "/", "-"), "\", "-"), ".", "_")

  End Function

  ''' <summary>
  ''' Replaces a single character with another. Returns the string with all values for Findchar replaced with Replacechar
  ''' </summary>
  '''<param name = "Instring" > String to be converted</param>
  '''<param name = "FindChar" >Find all occurrences of this char</param>
  '''<param name = "ReplaceWith" > Replace all occurrences of findchar with this character.</param>
  ''' <returns>
  ''' String with the characters replaced.
  ''' </returns>
  ''' <remarks>
  ''' Ends up getting arguments the right way around.
  ''' </remarks>
  Public Function ReplaceChar(Instring As String, FindChar As String, ReplaceWith As String) As String
    Dim x As New StringBuilder(Instring)

    ' StringBuilder.Replace swaps every occurrence, not just the first. An empty FindChar throws,
    ' and the outer function does not catch it.
    x.Replace(FindChar, ReplaceWith)

    Return x.ToString
  End Function

  ''' <summary>
  ''' Calculates a random color using the RNG from Microsoft.
  ''' </summary>
  ''' <returns>
  ''' Returns a random color.
  ''' </returns>
  ''' <remarks></remarks>
  Public Function GetRandomColor() As Color
    Randomize()
    ' Next has an exclusive upper bound, so each channel is 0 to 255. Alpha is fixed at 255, which
    ' is opaque.
    Dim Red As Integer = rand.Next(0, 256)
    Dim Green As Integer = rand.Next(0, 256)
    Dim Blue As Integer = rand.Next(0, 256)
    Return Color.FromArgb(255, Red, Green, Blue)
  End Function

  Public Function GetRandomDarkColor() As Color
    Dim Red As Integer = rand.Next(0, 8)
    Dim Green As Integer = rand.Next(0, 8)
    Dim Blue As Integer = rand.Next(0, 8)
    ' Each channel is 0 to 7 times 16, so at most 112, which keeps the colour dark.
    Return Color.FromArgb(255, Red * 16, Green * 16, Blue * 16)
  End Function

  ''' <summary>
  ''' draws a colour for a scale based on two values
  ''' </summary>
  ''' <param name="ScaleFrom"></param>
  ''' <param name="ScaleTo"></param>
  ''' <param name="value"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function GetColourForScale(ScaleFrom As Double, ScaleTo As Double, value As Double) As Color
    Try
      ' This is the position of value within the scale, from 0 to 1. For example, a scale of 0 to
      ' 100 with value 45 gives 0.45, which is LightGreen. Values below the scale give Black and
      ' values above it give Magenta. If ScaleFrom equals ScaleTo, Fraction is NaN or infinite; NaN
      ' matches no band and the default Color is returned.
      Dim Fraction As Double = (value - ScaleFrom) / (ScaleTo - ScaleFrom)

      If Fraction < 0.1 Then GetColourForScale = Color.Black
      If Fraction >= 0.1 And Fraction < 0.2 Then GetColourForScale = Color.DarkBlue
      If Fraction >= 0.2 And Fraction < 0.3 Then GetColourForScale = Color.Blue
      If Fraction >= 0.3 And Fraction < 0.4 Then GetColourForScale = Color.Turquoise
      If Fraction >= 0.4 And Fraction < 0.5 Then GetColourForScale = Color.LightGreen
      If Fraction >= 0.5 And Fraction < 0.6 Then GetColourForScale = Color.Yellow
      If Fraction >= 0.6 And Fraction < 0.7 Then GetColourForScale = Color.Orange
      If Fraction >= 0.7 And Fraction < 0.8 Then GetColourForScale = Color.OrangeRed
      If Fraction >= 0.8 And Fraction < 0.9 Then GetColourForScale = Color.Red
      If Fraction >= 0.9 Then GetColourForScale = Color.Magenta

    Catch ex As Exception

    End Try

  End Function

  ''' <summary>
  ''' Returns an empty interval object
  ''' </summary>
  ''' <param name="froms">List of depths from that were input</param>
  ''' <param name="tos">List of depths to that were input</param>
  ''' <param name="field1">List of matrix types that were input</param>
  ''' <returns>interval object to add to</returns>
  ''' <remarks></remarks>
  Public Function ReturnIntervalStructure(froms, tos, field1) As Intervals
    ReturnIntervalStructure = New Intervals
    'set list of froms and tos with the value of our input depths.
    ReturnIntervalStructure.Froms = froms
    ReturnIntervalStructure.Tos = tos
    ReturnIntervalStructure.Field1 = field1

  End Function

  'Quick function for adding new intervals to the structure
  ''' <summary>
  ''' Adds a new interval to the interval structure and returns the interval structure with the new interval appended
  ''' </summary>
  ''' <param name="Intervals">The existing interval structure to add to</param>
  ''' <param name="DepthFrom">The starting depth of the new interval</param>
  ''' <param name="DepthTo">The ending depth of the new interval</param>
  ''' <param name="Field1">Matrix type for the new interval</param>
  ''' <param name="Field2">Confidence level (maybe)</param>
  ''' <param name="Flag">Usually M for manual</param>
  ''' <returns>the augmented list of intervals including the new interval</returns>
  ''' <remarks>
  ''' Not really used for much. Not sure why it was neccessary really. But we tend to check all the time when neccessary to see if we can filter it out.
  ''' </remarks>
  Public Function AddNewInterval(ByVal Intervals As Intervals, DepthFrom As Double, DepthTo As Double, Field1 As String, Field2 As String, Flag As String) As Intervals
    AddNewInterval = Intervals
    'Storage list for input
    Try
      ' Arrays are 1-based, so the new interval goes at index count + 1. If this fails, the
      ' function returns the Intervals that were passed in.
      Dim Count As Long = Intervals.count + 1
      ReDim Preserve Intervals.Froms(Count)
      ReDim Preserve Intervals.Tos(Count)
      ReDim Preserve Intervals.Field1(Count)
      ReDim Preserve Intervals.Field2(Count)
      ReDim Preserve Intervals.Flag(Count)

      Intervals.Froms(Count) = DepthFrom
      Intervals.Tos(Count) = DepthTo
      Intervals.Field1(Count) = Field1
      Intervals.Field2(Count) = Field2
      Intervals.Flag(Count) = Flag

      Return Intervals

    Catch ex As Exception

    End Try

  End Function

  ''' <summary>
  ''' Function to remove adjacent intervals which have the same values of fields 1 and 2
  ''' </summary>
  ''' <param name="Intervals">list of intervals to modify and optimise</param>
  ''' <returns>list of intervals with adjacent identical intervals combined into a single larger interval</returns>
  ''' <remarks></remarks>
  Public Function OptimiseIntervals(ByVal Intervals As Intervals) As Intervals
    OptimiseIntervals = Intervals
    Try
      Dim i, j As Integer
      Dim FromStorage As Double
      Dim ToStorage As Double
      Dim Field1Storage As String
      Dim Field2Storage As String
      Dim FlagStorage As String

      Dim NewIntervals As New Intervals
      ' Intervals are 1-based and index 0 is unused, so fewer than two intervals are returned
      ' unchanged. An unset Froms array makes UBound throw, and the catch also returns the input.
      If UBound(Intervals.Froms) < 2 Then Exit Function

      j = 0
      FromStorage = Intervals.Froms(1)
      ToStorage = Intervals.Tos(1)
      Field1Storage = Intervals.Field1(1)
      Field2Storage = Intervals.Field2(1)
      ' A merged run keeps the From and Flag of its first interval and the To of its last.
      FlagStorage = Intervals.Flag(1)

      For i = 2 To UBound(Intervals.Froms)

        ' Runs merge only when Field1 and Field2 match and the next From equals the previous To
        ' exactly, as Doubles. For example, 0-2 A, 2-5 A, 6-8 A becomes 0-5 A, 6-8 A, because 5
        ' and 6 do not touch.
        If Intervals.Field1(i) <> Field1Storage Or Intervals.Field2(i) <> Field2Storage Or Intervals.Froms(i) <> ToStorage Then
          'if one of the values is different or the intervals are not in touching then create a new interval in the interval structure

          j = j + 1

          ReDim Preserve NewIntervals.Froms(j)
          ReDim Preserve NewIntervals.Tos(j)
          ReDim Preserve NewIntervals.Field1(j)
          ReDim Preserve NewIntervals.Field2(j)
          ReDim Preserve NewIntervals.Flag(j)


          NewIntervals.Froms(j) = FromStorage
          NewIntervals.Field1(j) = Field1Storage
          NewIntervals.Field2(j) = Field2Storage
          NewIntervals.Flag(j) = FlagStorage
          NewIntervals.Tos(j) = Intervals.Tos(i - 1)

          'set the storage variables to the next interval
          FromStorage = Intervals.Froms(i)
          ToStorage = Intervals.Tos(i)
          Field1Storage = Intervals.Field1(i)
          Field2Storage = Intervals.Field2(i)
          FlagStorage = Intervals.Flag(i)
          'and loop again

        Else
          ToStorage = Intervals.Tos(i)
          'Otherwise increment the to, and keep going.
        End If

      Next

      ' The last run is still held in the storage variables when the loop ends, so it is written
      ' out here.
      j = j + 1

      ReDim Preserve NewIntervals.Froms(j)
      ReDim Preserve NewIntervals.Tos(j)
      ReDim Preserve NewIntervals.Field1(j)
      ReDim Preserve NewIntervals.Field2(j)
      ReDim Preserve NewIntervals.Flag(j)


      NewIntervals.Froms(j) = FromStorage
      NewIntervals.Field1(j) = Field1Storage
      NewIntervals.Field2(j) = Field2Storage
      NewIntervals.Flag(j) = FlagStorage
      NewIntervals.Tos(j) = Intervals.Tos(UBound(Intervals.Froms))

      Return NewIntervals
    Catch ex As Exception
      Debug.Print(ex.Message)
    End Try
  End Function

  ''' <summary>
  ''' Adds a field to a table which represents a project name
  ''' </summary>
  ''' <param name="ConnectionString">ConnectionString to database</param>
  ''' <param name="TableName">Name of Table to be modified</param>
  ''' <param name="ProjectName">Project Name retrieved from Settings.Project field</param>
  ''' <remarks></remarks>
  Public Sub AddProjectField(ByVal ConnectionString As String, ByVal TableName As String, ByVal ProjectName As String)
    Try

      ' The Project column must exist before names are assigned to it. The schemas are refreshed
      ' only after both changes. Any error in these steps is reported through FormatError.
      Call DatabaseFunctions.AddField(TableName, "Project", "varchar(50)", True, True, False)
      Call DatabaseFunctions.AssignProjectName(ConnectionString, TableName, "Project", ProjectName)
      Call DatabaseFunctions.RefreshSchemas(False)

    Catch ex As Exception
      FormatError(ex, "", False, 0)

    End Try
  End Sub

End Module
