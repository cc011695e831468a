' Holds the program-wide state and the plain data classes shared across the application: database
' connection settings, the table and field names that map the borehole schema, log column and
' interval arrays, borehole traces, map sections, legends and plot ranges. LoadGlobals fills most
' of these globals from an INI-style definition file. MyDBConnection then reads CurrentDBType,
' CurrentConnectionString and CurrentDBPath to open a connection, so a definition file must be
' loaded before connecting. Most array-based classes here grow their arrays with ReDim Preserve
' and use slots from index 1, leaving slot 0 as a placeholder. Legend colours are kept in a
' separate INI file; an item with no stored colour gets a random one, which is written back.
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Drawing.Drawing2D
Imports System.Reflection
Imports VelneBex.clsDataFunctions
Imports VelneBex.ColumnHandling
Imports VelneBex.GeologyFunctions
Imports VelneBex.MapHandling
Imports VelneBex.MathFunctions
Imports VelneBex.modDesurveyBoreholes
Imports VelneBex.clsLabels
Imports devDept.Geometry
Imports System.IO
Imports VelneBex.clsHoleSearch
Public Module Globals
    Public DebugState As Boolean = False
    Public ErrorFlag As Boolean
    Public ProductID As String
    Public foundType As Type = Nothing
    Public AutoDeskConstructor As ConstructorInfo
    ''' <summary>
    ''' Declared without As, so all three are Object. Any arithmetic a caller does on them is
    ''' resolved by late binding at run time.
    ''' </summary>
    Public RangeStartDepth, RangeEndDepth, RangeStep 'The start depth, end depth and step that the depth range dialog returns
    ''' <summary>
    ''' Also untyped Object fields; nothing in this module reads or writes them.
    ''' </summary>
    Public QuickMapHandle, View3DHandle
    Public Company As String
    Public EvaluationVersion As Boolean
    Public Administrator As Boolean
    Public LicenceMessage As String
    Public FieldChangedFlag As Boolean 'Upon adding or modifying points on a Map, or modifying text on page. Prompts a save function when navigating away from page
    Public CodeChangedFlag As Boolean 'Upon editing Visual BASIC script, this is set to true, indicating that the code is unsaved, and prompts a save when Visual Basic form is closed, or a compile attempt is made. Code gets saved permanently first.
    ''' <summary>
    ''' Print layout settings: a run count, run length, width and gap, and four page margins. With
    ''' no constructor, every value starts at zero until a caller sets it.
    ''' </summary>
    Public Class Corebox
        Public NoOfRuns As Integer
        Public RunLength, RunWidth, RunGap As Double 'Width and Vertical gap between post cyliders in cm on printout
        Public Leftmargin, Rightmargin, Topmargin, Bottommargin As Double
    End Class
    Public VGFileFolder As String
    Public VGLegendFolder As String
    Public VGLegendBitmapsFolder As String
    Public VGLegendPresetsFolder As String
    Public VGBackupsFolder As String
    Public VGBLicenceFolder As String
    ''' <summary>
    ''' Kept as the raw strings read by LoadGlobals ("False" and "100" by default), so callers must
    ''' compare or convert them themselves.
    ''' </summary>
    Public DataBaseBackupsEnabled As String
    Public DataBaseBackupsFolder As String
    Public DataBaseBackupsFolderSizeLimit As String
    Public DefaultsFileName As String
    Public Help
    Public CurrentDBDefName As String
    Public CurrentDBDefFile As String
    ''' <summary>
    ''' Evaluated once, when the module is first initialised; it does not follow later changes of
    ''' the logged-on user.
    ''' </summary>
    Public CurrentUser As String = Environment.UserName.ToString
    ''' <summary>
    ''' Written by the MyDBConnection constructor for each provider (7 for MySQL and SQL Server, 5
    ''' for MSAccess and ODBC), so its value reflects the most recent connection attempt.
    ''' </summary>
    Public SchemaFieldTypeColumn As Integer
    ''' <summary>
    ''' Loaded by LoadGlobals; the MSAccess branch of MyDBConnection can rewrite this global in
    ''' place.
    ''' </summary>
    Public CurrentConnectionString As String
    Public CurrentMySQLConnectionString As String
    Public CurrentSQLServerConnectionString As String
    Public CurrentOleDBConnectionString As String
    Public CurrentProject As String
    Public CurrentBorehole As String
    ''' <summary>
    ''' MyDBConnection matches exactly "MySQL", "SQL Server", "MSAccess" or "ODBC"; any other text
    ''' leaves it with no connection object.
    ''' </summary>
    Public CurrentDBType As String
    Public CurrentDBPath As String
    Public CurrentTable As String
    Public CurrentBatch As String
    Public CurrentDocument As String
    Public CurrentDatabase As String
    Public CurrentDatabaseTablesSchema As DataTable
    Public CurrentDatabaseFieldsSchema As DataTable
    Public CurrentDatabaseViewsSchema As DataTable
    Public CurrentDatabaseKeysSchema As DataTable
    Public CurrentDatabaseConstraintsSchema As DataTable
    Public NewDB As Boolean
    Public NewDBBasicStructure As Boolean
    Public NewDBGenericStructure As Boolean
    Public NewDBCoalWash As Boolean
    Public NewDBLoggingCodes As Boolean
    ''' <summary>
    ''' These schema names are filled by LoadGlobals and fall back to defaults such as "collar",
    ''' "hole_id" and "depth_from" when the definition file lacks a key.
    ''' </summary>
    Public BoreholeTableName As String
    Public BoreholeFieldName As String
    Public ProjectFieldName As String
    Public DepthFromFieldName As String
    Public DepthToFieldName As String
    Public SampleNumberFieldName As String
    Public MaxDepthFieldName As String
    Public PointDepthFieldName As String
    ''' <summary>
    ''' Becomes True only when the definition file holds exactly the text "True"; any other spelling
    ''' or case gives False.
    ''' </summary>
    Public UseQueries As Boolean
    ''' <summary>
    ''' LoadGlobals sets this from the CoalDataSet key and uses it to enable or disable the coal
    ''' compositing menu.
    ''' </summary>
    Public WashDataSet As Boolean 'Used to read DB definitions and tell which lithology to use whether HOST or FloatSink, (New or old coal washability tests.)
    Public EmbedDocuments As Boolean
    Public SurveyTableName As String
    Public SurveyDepthField As String
    Public SurveyDipField As String
    Public SurveyAzimuthField As String

    ''' <summary>
    ''' Wraps one database connection whose provider is chosen from the current global settings. The
    ''' constructor opens it immediately. Errors are reported through FormatError rather than
    ''' thrown, so callers must test ConnectionOK before using Connection.
    ''' </summary>
    Public Class MyDBConnection
        Implements IDisposable
        Private ConnectOK As Boolean = False
        ''' <summary>
        ''' Holds whichever provider connection the constructor built. Because it has no declared
        ''' type, open, close, dispose and state are bound by name at run time.
        ''' </summary>
        Private MyConn
        ''' <summary>
        ''' Reads CurrentDBType, CurrentConnectionString and CurrentDBPath, so LoadGlobals or
        ''' equivalent setup must run first. As a side effect it sets the shared
        ''' SchemaFieldTypeColumn global.
        ''' </summary>
        Public Sub New()
            Try
                Select Case CurrentDBType
                    Case "MySQL"
                        MyConn = New MySql.Data.MySqlClient.MySqlConnection(CurrentConnectionString)
                        SchemaFieldTypeColumn = 7
                    Case "SQL Server"
                        MyConn = New SqlClient.SqlConnection(CurrentConnectionString)
                        SchemaFieldTypeColumn = 7
                    Case "MSAccess"
                        ' A missing Access file exits before any connection object exists.
                        ' ConnectOK stays False and ConnectionCounter is not incremented.
                        If File.Exists(CurrentDBPath) = False Then
                            ConnectOK = False
                            MsgBox("Database file not found", MsgBoxStyle.Critical)
                            Exit Sub
                        Else
                            SchemaFieldTypeColumn = 5
                            ' The Replace changes the global itself, not a copy. Every later
                            ' connection therefore sees the driver text narrowed to "(*.mdb)".
                            CurrentConnectionString = CurrentConnectionString.Replace("(*.mdb,*.accdb)", "(*.mdb)")
                            MyConn = New OdbcConnection(CurrentConnectionString) With {.ConnectionString = CurrentConnectionString}
                        End If
                    Case "ODBC"
                        MyConn = New OdbcConnection(CurrentConnectionString) With {.ConnectionString = CurrentConnectionString}
                        SchemaFieldTypeColumn = 5
                End Select
                ' If no Case matched, MyConn is still Nothing and this late-bound call throws. The
                ' Catch below then reports the error and leaves ConnectOK False.
                MyConn.open()
                ConnectOK = True
                ' Counts each successful open; nothing in this class decrements it.
                ConnectionCounter += 1
            Catch ex As Exception
                If ex.Message.Contains("Too many client tasks") Then

                End If
                FormatError(ex, "while trying to connect to database ", False, 0)
                ConnectOK = False
            End Try
        End Sub

        ''' <summary>
        ''' False whenever construction failed; read this before touching Connection.
        ''' </summary>
        Public ReadOnly Property ConnectionOK As Boolean
            Get
                Return ConnectOK
            End Get
        End Property

        Public ReadOnly Property DBReadOnly As Boolean
            Get
                ' Recomputed on every read rather than cached, so the result follows later
                ' permission changes.
                Return CheckIfDBReadOnly()
            End Get
        End Property

        ''' <summary>
        ''' Both calls are late-bound on MyConn. If construction failed before a connection was
        ''' created, MyConn is Nothing and this call fails.
        ''' </summary>
        Public Sub Close()
            MyConn.close()
            MyConn.dispose
        End Sub

        ''' <summary>
        ''' Only MSAccess is tested, by checking write permission on the folder that ReturnFolders
        ''' derives from CurrentDBPath. Server and ODBC types always report False here.
        ''' </summary>
        Public Function CheckIfDBReadOnly() As Boolean
            CheckIfDBReadOnly = False
            If CurrentDBType = "MSAccess" Then
                If CheckFolderWritePermission(ReturnFolders(CurrentDBPath)) = True Then
                    CheckIfDBReadOnly = False
                Else
                    CheckIfDBReadOnly = True
                End If
            End If
        End Function

        ''' <summary>
        ''' The provider's ConnectionState is converted to Boolean, so Closed (0) gives False and
        ''' any other state gives True. ConnectOK records only whether the state could be read.
        ''' </summary>
        Public Function CheckConnection() As Boolean
            Try
                CheckConnection = MyConn.state
                ConnectOK = True
            Catch ex As Exception
                CheckConnection = False
                ConnectOK = False
            End Try
        End Function

        ''' <summary>
        ''' Returned as Object; callers must cast it to the provider type that matches
        ''' CurrentDBType.
        ''' </summary>
        Public ReadOnly Property Connection As Object
            Get
                Return MyConn
            End Get
        End Property

        Private disposedValue As Boolean ' Pour détecter les appels redondants

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    If IsNothing(MyConn) Then
                        Exit Sub

                    Else
                        MyConn.dispose
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub


        ' Ce code a été ajouté par Visual Basic pour permettre à l'utilisateur d'implémenter correctement le modèle Supprimable.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Ne modifiez pas ce code. Placez le code de nettoyage dans Dispose(disposing As Boolean).
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class

    ''' <summary>
    ''' One plotted log column: its data source and styling, plus the interval data loaded for it.
    ''' Froms, Tos, Field1 and Field2 are parallel arrays filled from index 1 up to IntervalCount.
    ''' </summary>
    Public Class Column
        ' Column class to work from and read/write into external XML files and SQL tables for i/o/ and storage
        Public name As String = ""
        Public type As String = "", style As String
        Public index As Integer ' not currently used, was thinking of an integer incrementer for supplimentary columns, maybe for future use...
        Public width As Double
        Public Table As String = ""
        Public Field As String = ""
        Public Field_2 As String
        ''' <summary>
        ''' Created empty for each instance; Copy shares the same list with the original.
        ''' </summary>
        Public Multifield As New List(Of String)
        Public scale As Double
        Public ScaleFrom, ScaleTo As Double 'When plotting numeric scale from value to a scale to... position in column
        ''' <summary>
        ''' Each instance creates its own Font object; Copy shares it rather than creating a new
        ''' one.
        ''' </summary>
        Public ColumnFont As Font = (New Font("Arial", 8))
        ''' <summary>
        ''' NewIntervalAtEOH and ClearIntervals resize Froms, Tos, Field1 and Field2 together. Flag,
        ''' Field1Use and Field2Use are not resized by either method.
        ''' </summary>
        Public Froms() As Double
        Public Tos() As Double
        Public Flag() As String 'Used to modify colours depending on another field value, such as bad coal being mauve, re-fill-in missing data.
        Public Field1() As String
        Public Field1Use() As String
        Public Field2() As String
        Public Field2Use() As String
        ''' <summary>
        ''' Starts as a 2 x 2 array (bounds 0..1 in each dimension); callers must ReDim it before
        ''' storing more.
        ''' </summary>
        Public MultifieldValues(1, 1) As String ' Store multifield values here to avoid multiple database reads for numeric columns with multifields
        '      :                :   : for text columns, only retreive the header values once since column will only plot text values
        '      :                :   : once there are no more multitext values
        Public CoreImages() As Image 'array of images
        Public Colour1, Colour2, Colour3 As Color
        Public UseLegend As Boolean = False 'To indicate if lithology colours specified in external XML lithology colour legend are to be used
        Public Transform As String
        Public LogScale As Boolean
        Public Legend As Legend
        Public Landscape As Boolean
        Public CutOff As Double ' Value at which interval is suppressed from display given a DH logging task set (needs work).
        Public DepthInterval As Double
        ''' <summary>
        ''' Equals the highest used index in the interval arrays, because slot 0 is never filled by
        ''' NewIntervalAtEOH.
        ''' </summary>
        Public IntervalCount As Integer = 0
        Public NoOfDecimals As Integer
        Public IsPointDepth As Boolean ' Flag to make sure interval data is assigned to an interval, while point data just has its depth value stored.
        Public LeftOrRight As String
        Public OffSet As Double
        ''' <summary>
        ''' Held as strings here, whereas clsColumn holds them as Double.
        ''' </summary>
        Public ClipMin, ClipMax As String
        Public MajorDepthTickInterval As Double 'Vertical interval at which Tick marks and depths are displayed
        Public MinorDepthTickInterval As Double 'Vertical interval at which intermediate ticks
        Public TextSizeMetres As Double ' At what scale to start switching from drawing the value as text to a continous color strip (in the case of reconn data)
        Public OrientationFormat As String 'MapHandling column ( DipAndDip Direction, azimuth and Dip e.t.c
        Public IsTeleviewerImage As Boolean
        ''' <summary>
        ''' Defaults to a depth column 1.5 wide, with red, blue and green colours, a cutoff of 1 and
        ''' one decimal place.
        ''' </summary>
        Public Sub New()
            type = "Depth"
            Table = ""
            Field = ""
            width = 1.5
            Colour1 = Color.Red
            Colour2 = Color.Blue
            Colour3 = Color.Green
            CutOff = 1 : style = ""
            UseLegend = False
            NoOfDecimals = 1 : IsTeleviewerImage = False
        End Sub

        ''' <summary>
        ''' Only Froms, Tos and Field1 go through OptimiseIntervals. Field2 and the other
        ''' per-interval arrays are left exactly as they were.
        ''' </summary>
        Public Sub OptimiseIntervalsField1()
            Try
                Dim TempIntervals As New Intervals
                TempIntervals.Froms = Froms
                TempIntervals.Tos = Tos
                TempIntervals.Field1 = Field1
                Dim OptIntervals As New Intervals
                ' If OptimiseIntervals throws, the Catch is reached before any assignment, so the
                ' column keeps its previous arrays.
                OptIntervals = OptimiseIntervals(TempIntervals)
                Froms = OptIntervals.Froms
                Tos = OptIntervals.Tos
                Field1 = OptIntervals.Field1
            Catch ex As Exception
                FormatError(ex, " while optimising intervals", True, 0)
            End Try

        End Sub

        ''' <summary>
        ''' Appends one interval after the current last one and returns its index. Example: after
        ''' ClearIntervals the arrays have upper bound 0; the first call sets IntervalCount to 1,
        ''' grows all four arrays to bound 1 and stores the data at index 1, leaving index 0 unused.
        ''' </summary>
        Public Function NewIntervalAtEOH(ByVal DepthFrom As Double, ByVal DepthTo As Double, ByVal Field1 As String, ByVal Field2 As String) As Integer
            Try
                IntervalCount += 1
                ReDim Preserve Froms(IntervalCount)
                ReDim Preserve Tos(IntervalCount)
                ' The parameters Field1 and Field2 shadow the fields of the same names, so Me. is
                ' needed to reach the arrays.
                ReDim Preserve Me.Field1(IntervalCount)
                ReDim Preserve Me.Field2(IntervalCount)
                Froms(IntervalCount) = DepthFrom
                Tos(IntervalCount) = DepthTo
                Me.Field1(IntervalCount) = Field1
                Me.Field2(IntervalCount) = Field2
                NewIntervalAtEOH = IntervalCount
            Catch ex As Exception
                ' On failure the error is only printed and the function returns 0, which is never
                ' a valid data index.
                Debug.Print(ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Leaves one-element arrays rather than Nothing, so UBound and ReDim Preserve still work
        ''' immediately afterwards.
        ''' </summary>
        Public Sub ClearIntervals()
            IntervalCount = 0
            ReDim Froms(0)
            ReDim Tos(0)
            ReDim Field1(0)
            ReDim Field2(0)
        End Sub
        ''' <summary>
        ''' MemberwiseClone is shallow: the copy shares its arrays, lists, Font, Legend and images
        ''' with the original. Resizing an array with ReDim creates a new one, so only the object
        ''' that does the ReDim sees the change.
        ''' </summary>
        Public Function Copy() As Column
            Return CType(MemberwiseClone(), Column)
        End Function
    End Class

    ''' <summary>
    ''' Same interval bookkeeping as Column, with fewer fields and no error handling in
    ''' NewIntervalAtEOH.
    ''' </summary>
    Public Class clsColumn
        'OLD 2D column class, to be deprecated 
        Public Name As String
        Public type, style As String
        Public index As Integer ' not currently used, was thinking of an integer incrementer for supplimentary columns, maybe for future use...
        Public width As Double
        Public table As String
        Public field As String
        Public scale As Double
        Public ScaleFrom, ScaleTo As Double 'When plotting numeric scale from value to a scale to... position in column
        Public ColumnFont As Font
        Public Froms() As Double
        Public Tos() As Double
        Public Field1() As String
        Public Field2() As String
        Public Colour1, Colour2, Colour3 As Color
        Public UseLegend As Boolean
        Public LogScale As Boolean
        Public Legend As Legend
        Public Landscape As Boolean
        Public CutOff As Double ' Value at which interval is suppressed from display given a DH logging task set (needs work).
        Public NoOfDecimals As Integer
        Public IsPointDepth As Boolean ' Flag to make sure interval data is assigned to an interval, while point data just has its depth value stored.
        Public LeftOrRight As String
        Public OffSet As Double
        Public ClipMin, ClipMax As Double
        Public IntervalCount As Integer
        ''' <summary>
        ''' Same growth rule as Column.NewIntervalAtEOH: data goes at index IntervalCount after the
        ''' increment. Exceptions propagate to the caller here.
        ''' </summary>
        Public Function NewIntervalAtEOH(ByVal DepthFrom As Double, ByVal DepthTo As Double, ByVal Field1 As String, ByVal Field2 As String) As Integer
            IntervalCount += 1
            ReDim Preserve Froms(IntervalCount)
            ReDim Preserve Tos(IntervalCount)
            ReDim Preserve Me.Field1(IntervalCount)
            ReDim Preserve Me.Field2(IntervalCount)
            Froms(IntervalCount) = DepthFrom
            Tos(IntervalCount) = DepthTo
            Me.Field1(IntervalCount) = Field1
            Me.Field2(IntervalCount) = Field2
            NewIntervalAtEOH = IntervalCount
        End Function

        Public Sub ClearIntervals()
            IntervalCount = 0
            ReDim Froms(0)
            ReDim Tos(0)
            ReDim Field1(0)
            ReDim Field2(0)
        End Sub
    End Class

    ''' <summary>
    ''' Display settings for the borehole map layer, plus the traces it draws.
    ''' </summary>
    Public Class BoreholeMapLayer
        ''' <summary>
        ''' Starts with one element at index 0.
        ''' </summary>
        Public Boreholes(0) As BoreholeTrace
        ''' <summary>
        ''' The label switches are stored as the strings "True" and "False", not as Booleans;
        ''' callers must compare the text.
        ''' </summary>
        Public LabelAtCollar As String = "True"
        Public LabelAtEOH As String = "False"
        Public LabelFont As Font = (New Font("Arial Narrow", 8))
        Public LableMetreFontSize As Double = 5
        Public LabelColour As Color = Color.Black
        Public TraceColour As Color = Color.CadetBlue
        Public SelectedTraceColour As Color = Color.RosyBrown
        Public TraceThickness As Double = 0.0
        Public GeologyTable As String = ""
        Public GeologyField As String = ""
        Public GeologyStyle As String = "Cylinders"
        Public GeologyLabelStyle As String = "Text"
    End Class

    ''' <summary>
    ''' One borehole: its collar coordinates, end-of-hole depth, survey stations, computed down-hole
    ''' points and attached log columns.
    ''' </summary>
    Public Class BoreholeTrace
        Public Project As String
        Public HoleID As String
        Public x, y, z As Double
        Public EOH As Double = 0
        Public Surveys() As DownHoleSurvey
        Public DHPoints() As DownHolePoints
        Public LogColumns() As Column
        Public Tag As String = ""
        Public Colour As Color
        Public OnSection As New List(Of String)
        Public OnThisSection As Boolean
        ''' <summary>
        ''' Judges direction from the dip of the survey at index 1, following the convention that
        ''' slot 0 is unused; a negative dip counts as down-hole.
        ''' </summary>
        Public Function IsDownHole() As Boolean ' Returns a True if Borehole is down hole, by looking as Dip at first survey downhole
            Dim DownHole As Boolean = False
            ' UBound needs Surveys to be allocated. A trace whose only element is slot 0 returns
            ' False.
            If UBound(Surveys) > 0 Then
                If Surveys(1).Dip < 0 Then DownHole = True
                If Surveys(1).Dip >= 0 Then DownHole = False
            End If
            Return DownHole
        End Function
    End Class

    Public Class DownHolePoints
        Public depth As Double
        Public x, y, z As Double
    End Class

    Public Class DownHoleSurvey
        Public Depth As Double
        Public Azimuth As Double
        Public Dip As Double
    End Class

    ''' <summary>
    ''' Stores a plane orientation as dip and dip direction in degrees. Other values, such as
    ''' strike, are derived from these on request.
    ''' </summary>
    Public Class DipDir
        Public Dip As Double
        Public Dipdir As Double
        ''' <summary>
        ''' Adds 90 to the dip direction and wraps values above 360. Example: Dipdir 300 gives 390,
        ''' which wraps to 30. Dipdir 270 gives exactly 360, which is kept as is.
        ''' </summary>
        Public Function Strike() As Decimal
            Strike = Dipdir + 90
            If Strike > 360 Then
                Strike -= 360
            End If
        End Function

        ''' <summary>
        ''' Turns a direction given in North, East, Down components into a dip and dip direction. It
        ''' computes a first estimate from the vector's angle to the Down axis, then flips that
        ''' estimate depending on whether the vector points down or up.
        ''' </summary>
        Public Sub CalcFromVectorNormal(ByVal North As Double, ByVal East As Double, ByVal Down As Double)
            ' Components go in as X = North, Y = East, Z = Down, so MyVtr.Z after normalising is
            ' the downward component.
            Dim MyVtr As New devDept.Geometry.Vector3D(North, East, Down)
            MyVtr.Normalize()
            Dim Reversed As New DipDir
            Dim Normal As New DipDir
            ' After normalising, Z lies between -1 and 1. Acos gives the angle between the vector
            ' and the Down axis, and subtracting 90 turns it into an inclination.
            Reversed.Dip = Degrees(System.Math.Acos(MyVtr.Z)) - 90
            ' Note the argument order: the origin first, then North before East.
            Reversed.Dipdir = BearingAB(0, 0, North, East)
            ' A vector with a positive Down component takes the first branch, which reverses the
            ' direction by 180. Example: a straight-down vector (Z = 1) gives Normal.Dip =
            ' Reversed.Dip + 90.
            If MyVtr.Z > 0 Then
                Normal.Dip = Reversed.Dip + 90
                Normal.Dipdir = Coterminal(Reversed.Dipdir - 180)
            Else
                Normal.Dip = 90 - Reversed.Dip
                Normal.Dipdir = Reversed.Dipdir
            End If
            ' Zero dip has no meaningful direction, so it is forced to 0. A direction of exactly
            ' 360 is folded to 0 as well.
            If Normal.Dip = 0 Then Normal.Dipdir = 0
            If Normal.Dipdir = 360 Then Normal.Dipdir = 0
            Dip = Normal.Dip
            Dipdir = Normal.Dipdir
        End Sub
        End Class

    ''' <summary>
    ''' Parallel arrays, one entry per table: table name, whether rows exist, and a comment.
    ''' </summary>
    Public Class BoreholeTableDataStatus
        'Class definition to store DB structure items for use within clsDataCheck
        Public Tablename() As String
        Public RowsPresent() As Boolean
        Public TableComment() As String
    End Class

    ''' <summary>
    ''' ProjectStatus holds one of these per borehole, and each of these holds per-table status
    ''' arrays.
    ''' </summary>
    Public Class BoreholeDataStatus
        Public ProjectName As String
        Public BoreholeName As String
        Public TableStatus() As BoreholeTableDataStatus
        Public BoreholeComment As String
    End Class

    Public Class ProjectStatus
        Public BHStatus() As BoreholeDataStatus
    End Class

    ''' <summary>
    ''' Four corners used as MapSection's width polygon. CalculateWidthPolygon replaces these
    ''' objects with new ones rather than updating them in place.
    ''' </summary>
    Public Class SquarePolygon
        Public P1 As New MapPoint
        Public P2 As New MapPoint
        Public P3 As New MapPoint
        Public P4 As New MapPoint
    End Class

    ''' <summary>
    ''' Besides x, y and z, Pnt holds a separate Point3D; nothing in this module keeps the two in
    ''' step.
    ''' </summary>
    Public Class MapPoint
        Public y As Double
        Public x As Double
        Public z As Double
        Public Label As String
        Public SegmentNumber As Long
        Public StringNumber As Long
        Public Tag As String
        Public Colour As Color
        Public Attributes() As Object
        Public AttributeName() As Object
        Public Pnt As devDept.Geometry.Point3D
    End Class

    ''' <summary>
    ''' A section line between two 3D end points, with scales, side widths and print settings. Its
    ''' methods derive the bearing, the lengths and a width polygon from the end points.
    ''' </summary>
    Public Class MapSection
        Public Project As String
        Public SectionName As String
        Public x1, y1, z1 As Double
        Public x2, y2, z2 As Double
        Public xScale, yScale As Double
        Public TopElevation As Double
        Public WidthLeft, WidthRight, LeftOffset As Double
        Public WidthPolygon As New SquarePolygon
        Public SheetSize As String
        Public Orientation As String
        Public Printer As String
        Public Function StartPoint() As devDept.Geometry.Point3D
            StartPoint = New devDept.Geometry.Point3D(x1, y1, z1)
        End Function
        Public Function EndPoint() As devDept.Geometry.Point3D
            EndPoint = New devDept.Geometry.Point3D(x2, y2, z2)
        End Function
        ''' <summary>
        ''' Passes the y values before the x values, matching the North-then-East order used in
        ''' DipDir.
        ''' </summary>
        Public Function SectionBearing() As Double
            SectionBearing = BearingAB(y1, x1, y2, x2)
        End Function
        ''' <summary>
        ''' Plan length from x and y only. Example: (0,0) to (3,4) gives (9 + 16) ^ 0.5 = 5.
        ''' </summary>
        Public Function SectionLength2D() As Double
            SectionLength2D = ((x2 - x1) ^ 2 + (y2 - y1) ^ 2) ^ 0.5
        End Function

        ''' <summary>
        ''' Includes the elevation difference, so it is never shorter than SectionLength2D.
        ''' </summary>
        Public Function SectionLength3D() As Double
            SectionLength3D = ((x2 - x1) ^ 2 + (y2 - y1) ^ 2 + (z2 - z1) ^ 2) ^ 0.5
        End Function
        ''' <summary>
        ''' Offsets each end of the section sideways: P1 and P3 at bearing minus 90 by WidthLeft, P2
        ''' and P4 at bearing plus 90 by WidthRight. P1 and P2 sit at the start point, P3 and P4 at
        ''' the end point.
        ''' </summary>
        Public Sub CalculateWidthPolygon()
            Dim P1 As New MapPoint
            Dim P2 As New MapPoint
            Dim P3 As New MapPoint
            Dim P4 As New MapPoint
            ' SectionBearing is recomputed in every expression, so it must be stable while this
            ' runs; change the end points only before calling.
            P1.x = x1 + xShift(SectionBearing() - 90, 0, WidthLeft)
            P1.y = y1 + YShift(SectionBearing() - 90, 0, WidthLeft)
            P1.z = z1 + zShift(SectionBearing() - 90, 0, WidthLeft)
            WidthPolygon.P1 = P1
            P2.x = x1 + xShift(SectionBearing() + 90, 0, WidthRight)
            P2.y = y1 + YShift(SectionBearing() + 90, 0, WidthRight)
            P2.z = z1 + zShift(SectionBearing() + 90, 0, WidthRight)
            WidthPolygon.P2 = P2
            ' The same left and right offsets are applied at the end point, giving a strip of
            ' constant width along the whole section.
            P3.x = x2 + xShift(SectionBearing() - 90, 0, WidthLeft)
            P3.y = y2 + YShift(SectionBearing() - 90, 0, WidthLeft)
            P3.z = z2 + zShift(SectionBearing() - 90, 0, WidthLeft)
            WidthPolygon.P3 = P3
            P4.x = x2 + xShift(SectionBearing() + 90, 0, WidthRight)
            P4.y = y2 + YShift(SectionBearing() + 90, 0, WidthRight)
            P4.z = z2 + zShift(SectionBearing() + 90, 0, WidthRight)
            WidthPolygon.P4 = P4
        End Sub
    End Class


    ''' <summary>
    ''' Pairs a name with an image.
    ''' </summary>
    Public Class LegendImage
        Public name As String
        Public Image As Image
        Public Sub New()
            'Public Class to store images for symbolising intervals and points along a ploting line.
        End Sub
    End Class
    ''' <summary>
    ''' Module-level array of named legend images.
    ''' </summary>
    Public Images() As LegendImage


    ''' <summary>
    ''' Slot 0 of each array is a placeholder, so real points run from index 1 to Count.
    ''' </summary>
    Public Class GraphRange 'Used to store Points, Lines or general range coordinates for plotting within the quickmap 2D treeview
        Public Name As String
        Public Colour As Color
        Public LineWeight As Integer    ' Used for Line ranges only
        Public DrawPoints As Boolean       ' Draw in dots at vertices
        Public DrawLine As Boolean      ' Draw in line between points
        Public DrawLabels As Boolean
        Public Dashstyle As Drawing2D.DashStyle = DashStyle.Solid
        Public Labels(0) As String
        Public XValues(0) As Double
        Public YValues(0) As Double
        Public Tags(0) As String
        ''' <summary>
        ''' Untyped, and not updated by Add or Clear; callers must compute them if they need them.
        ''' </summary>
        Public XMin, YMin, XMax, YMax
        Public Count As Integer = 0
        ''' <summary>
        ''' Count is read from UBound(XValues) and passed through INCR before all four arrays are
        ''' resized to that bound. This keeps XValues, YValues, Labels and Tags the same length.
        ''' </summary>
        Public Sub Add(ByVal NewX As Double, ByVal NewY As Double, Optional ByVal NewLabel As String = "", Optional ByVal NewTag As String = "")
            Count = UBound(XValues)
            INCR(Count)
            ReDim Preserve XValues(Count)
            XValues(Count) = NewX
            ReDim Preserve YValues(Count)
            YValues(Count) = NewY
            ReDim Preserve Labels(Count)
            Labels(Count) = NewLabel
            ReDim Preserve Tags(Count)
            Tags(Count) = NewTag
        End Sub
        ''' <summary>
        ''' Returns to the single placeholder slot, so PointCount then returns 0.
        ''' </summary>
        Public Sub Clear()
            ReDim XValues(0)
            ReDim YValues(0)
            ReDim Labels(0)
            ReDim Tags(0)
            Count = 0
        End Sub
        ''' <summary>
        ''' Reads UBound of YValues, which Add keeps equal to the other arrays' bounds and to Count.
        ''' </summary>
        Public Function PointCount() As Integer
            PointCount = UBound(YValues)
        End Function
    End Class

    ''' <summary>
    ''' A grid node: single-precision position, a counter and a values array, with no behaviour of
    ''' its own.
    ''' </summary>
    Public Class GridNode
        Public x, y, z As Single
        Public Counter As Long
        Public values() As Single
    End Class

    Public Class Interval
        Public DepthFrom As Double
        Public DepthTo As Double
        Public Value As Double
        Public Text As String
        Public Fields() As String
    End Class

    ''' <summary>
    ''' For a Category legend, RockCode(i) maps to Colour(i). For a Numeric legend, valFrom(i) to
    ''' valTo(i) takes the place of the code, paired with the same Colour index.
    ''' </summary>
    Public Class Legend
        'Class to read and store Legend entries which reference specific values to coloured swatches
        Public Type As String 'Category or Numeric
        Public RockCode() As String 'Reference values should be this even fopr numeric legends
        Public Colour() As Color 'Corresponding colour
        Public valFrom() As Double 'Used inplace of rock code when Type = Numeric
        Public valTo() As Double
    End Class

    ''' <summary>
    ''' Code and Translation are parallel arrays grouped under one name.
    ''' </summary>
    Public Class TCodes
        Public name As String
        Public Code() As String
        Public Translation() As String
    End Class

    ''' <summary>
    ''' The coal sample and analysis names below are filled by LoadGlobals from the Database
    ''' section, with defaults such as "Samples", "Ash" and "Yield".
    ''' </summary>
    Public SamplesTable As String
    Public SeamField, RawRDField As String
    Public AnalysisTable As String
    Public WashField, YieldField As String
    Public AshField As String
    Public MoistureField As String
    Public VolatilesField As String
    Public FCField As String
    Public SulphurField As String
    Public CVField As String
    Public PhosphorusField As String
    Public YieldColumn As Integer
    Public SpecifyFractions As Boolean
    Public UseDummies As Boolean
    Public CumulateFractional As String
    Public LithTable, LithField As String
    Public DefaultsTable As String
    ''' <summary>
    ''' Parsed with Val, which always uses a period as the decimal separator and yields 0 for text
    ''' that does not start with a number.
    ''' </summary>
    Public FracFrom As Double
    Public FracTo As Double
    Public FracStep As Double
    Public FracSink As Double
    Public Fractions As String
    Public Dummies As Integer
    Public [Null] As DBNull
    Public BHLogFooterText As String
    Public BHLogLogoPath As String
    Public UGSamplingEnabled As String
    Public SectionFormatFile As String
    Public NorthingField As String
    Public EastingField As String
    Public ElevationField As String
    ''' <summary>
    ''' Module-level array of MapSection objects.
    ''' </summary>
    Public BHSections() As MapSection
    '===================================================================================================
    ' Composite Globals
    ' MySQL table where composite names are held
    Public CompositeTable As String
    ' Field in "compositetable" that contains names of composites
    Public CompositeField As String
    ' Table that the various "layers" of composite are held in 
    Public CompositeFractionsTable As String
    ' Table that dummy checks compositionb against 
    Public CompTable As String
    Public CompField As String
    '===================================================================================================
    ' 3D Visualisation variables
    Public MinX3D, MinY3D, MinZ3D As Double
    Public MaxX3D, MaxY3D, MaxZ3D As Double
    '===================================================================================================
    ' Grouping globals
    Public GroupFieldsCount As Integer ' Number of group fields in file
    Public GroupFields() As String ' The group fields
    '===================================================================================================

    Public Sub LoadGlobals(ByVal DefFile As String)
        'Everytime a different borehole set is chosen, the parameters are read again.
        Dim MyDefFile As New IniFile(DefFile) 'Reference to database definitions .DEF file, containing main and secondary table structures, and coded lookups and non standard layouts.
        ' Each GetString call takes a section, a key and a default value.
        BoreholeTableName = MyDefFile.GetString("Database", "BoreholeTable", "collar")
        SampleNumberFieldName = MyDefFile.GetString("Database", "SampleNumberField", "samp_id")
        BoreholeFieldName = MyDefFile.GetString("Database", "BoreholeField", "hole_id")
        ProjectFieldName = MyDefFile.GetString("Database", "ProjectField", "Project")
        DepthFromFieldName = MyDefFile.GetString("Database", "DepthFromField", "depth_from")
        DepthToFieldName = MyDefFile.GetString("Database", "DepthToField", "depth_to")
        MaxDepthFieldName = MyDefFile.GetString("Database", "MaxDepthField", "max_depth")
        PointDepthFieldName = MyDefFile.GetString("Database", "PointDepthField", "depth")
        ' Only an exact "True" sets the flag; "true" or "1" leave it False.
        If MyDefFile.GetString("Database", "UseQueries", "False") = "True" Then
            UseQueries = True
        Else
            UseQueries = False
        End If
        DataBaseBackupsEnabled = MyDefFile.GetString("Database", "DataBaseBackupsEnabled", "False")
        ' The default comes from VGBackupsFolder, so that folder global must be set before this
        ' runs or the default is empty.
        DataBaseBackupsFolder = MyDefFile.GetString("Database", "DataBaseBackupsFolder", VGBackupsFolder)
        DataBaseBackupsFolderSizeLimit = MyDefFile.GetString("Database", "DataBaseBackupsFolderSizeLimit", "100")
        BHLogLogoPath = MyDefFile.GetString("Database", "LogoFileName", "")
        BHLogFooterText = MyDefFile.GetString("Database", "BHLogFooter", "Created using VelneBex Software - www.drillsoft.example")
        ' The default is "", which takes the False branch unless the file says exactly "True".
        If MyDefFile.GetString("Database", "CoalDataSet", "") = "True" Then
            WashDataSet = True
        Else
            WashDataSet = False
        End If
        ' These connection values are what MyDBConnection reads next, so a new definition takes
        ' effect at the next connection.
        CurrentConnectionString = MyDefFile.GetString("Database", "ConnectionString", "")
        CurrentOleDBConnectionString = MyDefFile.GetString("Database", "OlEDBConnectionString", "")
        CurrentDBType = MyDefFile.GetString("Database", "Type", "")
        CurrentDBPath = MyDefFile.GetString("Database", "Path", "")
        CurrentDatabase = MyDefFile.GetString("Database", "Database", "")
        ElevationField = MyDefFile.GetString("Database", "ElevationField", "z")
        EastingField = MyDefFile.GetString("Database", "EastingField", "x")
        NorthingField = MyDefFile.GetString("Database", "NorthingField", "y")
        SurveyTableName = MyDefFile.GetString("Database", "SurveyTable", "survey")
        SurveyDepthField = MyDefFile.GetString("Database", "SurveyDepthField", "depth")
        SurveyAzimuthField = MyDefFile.GetString("Database", "SurveyAzimuthField", "azimuth")
        SurveyDipField = MyDefFile.GetString("Database", "SurveyDipField", "dip")
        '=======================================================================================
        SamplesTable = MyDefFile.GetString("Database", "SampleTable", "Samples")
        SeamField = MyDefFile.GetString("Database", "SeamField", "Seam")
        '=======================================================================================
        CompositeTable = MyDefFile.GetString("Database", "CompositeTable", "")
        CompositeField = MyDefFile.GetString("Database", "CompositeField", "")
        CompositeFractionsTable = MyDefFile.GetString("Database", "CompositeFractionsTable", "")
        RawRDField = MyDefFile.GetString("Database", "RawRDField", "RawRD")
        AnalysisTable = MyDefFile.GetString("Database", "AnalysisTable", "ProximateAnalysis")
        WashField = MyDefFile.GetString("Database", "WashField", "FloatRD") 'Specific for WashNumbers that have fine fractions from several washes tabulated on the same line.
        YieldField = MyDefFile.GetString("Database", "YieldField", "Yield")
        MoistureField = MyDefFile.GetString("Database", "MoistureField", "Moisture")
        AshField = MyDefFile.GetString("Database", "AshField", "Ash")
        VolatilesField = MyDefFile.GetString("Database", "VolatilesField", "Volatiles")
        FCField = MyDefFile.GetString("Database", "FCField", "FC")
        SulphurField = MyDefFile.GetString("Database", "SulphurField", "Sulphur")
        CVField = MyDefFile.GetString("Database", "CVField", "CV")
        PhosphorusField = MyDefFile.GetString("Database", "PhosphorusField", "Phosphorus")
        CumulateFractional = MyDefFile.GetString("Database", "CumFrac", "Fractional")
        ' The string is converted implicitly to Boolean: "True" and "False" in any case work, but
        ' text such as "yes" raises an InvalidCastException that is not caught here.
        If MyDefFile.GetString("Database", "SpecifyFractions", "True") Then
            SpecifyFractions = True
        Else
            SpecifyFractions = False
        End If
        If MyDefFile.GetString("Database", "UseDummies", "True") Then
            UseDummies = True
        Else
            UseDummies = False
        End If
        If MyDefFile.GetString("Database", "EmbedDocuments", "True") Then
            EmbedDocuments = True
        Else
            EmbedDocuments = False
        End If
        ' Val keeps these numeric even if the file has trailing text. Example: "1.25x" gives 1.25.
        FracFrom = Val(MyDefFile.GetString("Database", "FracFrom", "1.2"))
        FracTo = Val(MyDefFile.GetString("Database", "FracTo", "1.95"))
        FracStep = Val(MyDefFile.GetString("Database", "FracStep", "0.05"))
        FracSink = Val(MyDefFile.GetString("Database", "FracSink", 3))
        LithField = MyDefFile.GetString("Database", "LithField", "Geology")
        LithTable = MyDefFile.GetString("Database", "LithTable", "Lithology")
        DefaultsTable = MyDefFile.GetString("Database", "DefaultsTable", "DefaultProximateAnalysis")
        ' A user interface side effect: the coal compositing menu is enabled only for washability
        ' data sets.
        If WashDataSet Then
            DatabaseExplorer.mnuCoalCompositing.Enabled = True
        Else
            DatabaseExplorer.mnuCoalCompositing.Enabled = False
        End If
        ' GroupFields gets upper bound GroupFieldsCount and is filled from index 1. Example: count
        ' 3 fills GroupFields(1) to (3) from keys Field0, Field1 and Field2.
        GroupFieldsCount = Val(MyDefFile.GetString("GroupFields", "count", 0))
        ReDim GroupFields(GroupFieldsCount)
        For i = 1 To GroupFieldsCount
            GroupFields(i) = MyDefFile.GetString("GroupFields", "Field" & (i - 1), "")
        Next
        ' These assign the 3D viewer fields declared further down the module, replacing their
        ' initial "Manually" and "Section Mode Only" values.
        RedrawViewPort3D = MyDefFile.GetString("3DViewer", "RedrawViewPort3D", "Manually")
        ReloadData3D = MyDefFile.GetString("3DViewer", "ReLoadData3D", "Manually")
        DrawBoreholeDetail = MyDefFile.GetString("3DViewer", "DrawBoreholeDetail", "Section Mode Only")
        '=======================================================================================
        'Geotech fields database definitions, too complicated to spend much time testing for empty(resort to Try/ Catches when contents
        UGSamplingEnabled = MyDefFile.GetString("Database", "UGSamplingEnabled", "True")
        GeoTechTable = MyDefFile.GetString("Database", "GeoTechTable", "")
        GeoTechTCRField = MyDefFile.GetString("Database", "GeoTechTCRField", "")
        GeoTechCoreLossGainField = MyDefFile.GetString("Database", "GeoTechCoreLossGainField", "")
        GeoTechRQDField = MyDefFile.GetString("Database", "GeoTechRQDField", "")
        GeoTechRockTypeField = MyDefFile.GetString("Database", "GeoTechRockTypeField", "")
        GeoTechWeatheringField = MyDefFile.GetString("Database", "GeoTechWeatheringField", "")
        GeoTechAlterationField = MyDefFile.GetString("Database", "GeoTechAlterationField", "")
        GeoTechStrengthField = MyDefFile.GetString("Database", "GeoTechStrengthField", "")
        GeoTechNoOfDefectsField = MyDefFile.GetString("Database", "GeoTechNoOfDefectsField", "")
        GeoTechNoOfDefectSetsField = MyDefFile.GetString("Database", "GeoTechNoOfDefectSetsField", "")
        GeoTechDefectTypeField = MyDefFile.GetString("Database", "GeoTechDefectTypeField", "")
        GeoTechF_RoughnessField = MyDefFile.GetString("Database", "GeoTechF_RoughnessField", "")
        GeoTechF_InfillTypeField = MyDefFile.GetString("Database", "GeoTechF_InfillTypeField", "")
        GeoTechF_InfillThicknessField = MyDefFile.GetString("Database", "GeoTechF_InfillThicknessField", "")
        GeoTechF_WeatheringField = MyDefFile.GetString("Database", "GeoTechF_WeatheringField", "")
        GeoTechCoreRecPercField = MyDefFile.GetString("Database", "GeoTechCoreRecPercField", "")
        GeoTechRQDPercField = MyDefFile.GetString("Database", "GeoTechRQDPercField", "")
        GeoTechSigHSigVField = MyDefFile.GetString("Database", "GeoTechSigHSigVField", "")
        GeoTechJwField = MyDefFile.GetString("Database", "GeoTechJwField", "")
        GeoTechSRFField = MyDefFile.GetString("Database", "GeoTechSRFField", "")
        GeoTechJrField = MyDefFile.GetString("Database", "GeoTechJrField", "")
        GeoTechJaField = MyDefFile.GetString("Database", "GeoTechJaField", "")
        GeoTechJnField = MyDefFile.GetString("Database", "GeoTechJnField", "")
        GeoTechA1Field = MyDefFile.GetString("Database", "GeoTechA1Field", "")
        GeoTechA2Field = MyDefFile.GetString("Database", "GeoTechA2Field", "")
        GeoTechA3Field = MyDefFile.GetString("Database", "GeoTechA3Field", "")
        GeoTechA4Field = MyDefFile.GetString("Database", "GeoTechA4Field", "")
        GeoTechA5Field = MyDefFile.GetString("Database", "GeoTechA5Field", "")
        GeoTechE1Field = MyDefFile.GetString("Database", "GeoTechE1Field", "")
        GeoTechE2Field = MyDefFile.GetString("Database", "GeoTechE2Field", "")
        GeoTechE3Field = MyDefFile.GetString("Database", "GeoTechE3Field", "")
        GeoTechE4Field = MyDefFile.GetString("Database", "GeoTechE4Field", "")
        GeoTechE5Field = MyDefFile.GetString("Database", "GeoTechE5Field", "")
        GeoTechQ_Field = MyDefFile.GetString("Database", "GeoTechQ_Field", "")
        GeoTechBartonQ_Field = MyDefFile.GetString("Database", "GeoTechBartonQ_Field", "")
        ' Unlike the other geotech fields, which default to "", the Q and RMR class fields default
        ' to "Q_Class" and "RMR_Class".
        GeoTechQClass_Field = MyDefFile.GetString("Database", "GeoTechQClass_Field", "Q_Class")
        GeoTechRMR_Field = MyDefFile.GetString("Database", "GeoTechRMR_Field", "")
        GeoTechGSI_Field = MyDefFile.GetString("Database", "GeoTechGSI_Field", "")
        GeoTechRMRClass_Field = MyDefFile.GetString("Database", "GeoTechRMRClass_Field", "RMR_Class")
        ' Numeric geotech defaults go through Val, so a missing or non-numeric entry falls back to
        ' the shown default or to 0.
        GeotechDefaultSigHSigV = Val(MyDefFile.GetString("Database", "GeotechDefaultSigHSigV", "2"))
        GeotechDefaultJw = Val(MyDefFile.GetString("Database", "GeotechDefaultJw", "1"))
        GeotechDefaultSRF = Val(MyDefFile.GetString("Database", "GeotechDefaultSRF", "1"))
        GeotechDefaultE1 = Val(MyDefFile.GetString("Database", "GeotechDefaultE1", "4"))
        GeotechDefaultA5 = Val(MyDefFile.GetString("Database", "GeotechDefaultA5", "10"))
    End Sub

    Public CompoundLogCodes As New clsCompoundLoggingCodes

    Public LogCodes As New List(Of Tuple(Of String, String, String))

    ''' <summary>
    ''' One shared layer instance for the whole application, created at module initialisation.
    ''' </summary>
    Public BoreholeLayer As New BoreholeMapLayer
    ''' <summary>
    ''' Incremented by each successful MyDBConnection construction.
    ''' </summary>
    Public ConnectionCounter As Integer = 0

    ''' <summary>
    ''' Assigned by LoadGlobals through Val.
    ''' </summary>
    Public GeotechDefaultSigHSigV, GeotechDefaultJw, GeotechDefaultSRF, GeotechDefaultE1, GeotechDefaultA5 As Double
    Public RedrawViewPort3D As String = "Manually"
    Public ReloadData3D As String = "Manually"
    Public DrawBoreholeDetail As String = "Section Mode Only"
    Public SelectedColumn As Integer
    Public SelectedColumnColour As Color = Color.LightBlue
    ''' <summary>
    ''' Taken from the shared system Brushes, so it is one shared instance, not a brush owned by
    ''' this module.
    ''' </summary>
    Public SelectedColumnBrush As Brush = Brushes.LightBlue

    '===================================================================================================
    ' REEF Navigation globals
    Public CompositeMode As Boolean
    ''' <summary>
    ''' A single shared Random, created once, so repeated calls within the same run draw from one
    ''' sequence.
    ''' </summary>
    Public rand As New Random()


    ''' <summary>
    ''' Reads the item's colour from ColourLegend.INI in VGLegendFolder, using ItemName as the
    ''' section and A, R, G, B as keys. Missing keys read as 0. When all four are 0, a random colour
    ''' is generated and saved, so later calls for the same item return the same colour.
    ''' </summary>
    Public Function getLegendColour(ByVal ItemName As String) As Color
        Dim LegendFile As String
        Dim LegendINI As IniFile
        LegendFile = VGLegendFolder & "\ColourLegend.INI"
        LegendINI = New IniFile(LegendFile)
        ' Byte variables: a stored value outside 0 to 255 raises an OverflowException on
        ' assignment.
        Dim A, R, G, B As Byte
        A = LegendINI.GetInteger(ItemName, "A", 0)
        R = LegendINI.GetInteger(ItemName, "R", 0)
        G = LegendINI.GetInteger(ItemName, "G", 0)
        B = LegendINI.GetInteger(ItemName, "B", 0)
        ' A colour deliberately saved as 0,0,0,0 cannot be told apart from a missing entry, so it
        ' is replaced by a random colour.
        If A = 0 And R = 0 And G = 0 And B = 0 Then
            getLegendColour = GetRandomColor()
            LegendINI.WriteInteger(ItemName, "A", getLegendColour.A)
            LegendINI.WriteInteger(ItemName, "R", getLegendColour.R)
            LegendINI.WriteInteger(ItemName, "G", getLegendColour.G)
            LegendINI.WriteInteger(ItemName, "B", getLegendColour.B)
        Else
            getLegendColour = Color.FromArgb(A, R, G, B)
        End If
    End Function

    ''' <summary>
    ''' Overwrites the four components unconditionally; getLegendColour will return this colour
    ''' afterwards.
    ''' </summary>
    Public Sub setLegendColour(ByVal ItemName As String, ByVal SetColour As Color)
        Dim LegendFile As String
        Dim LegendINI As IniFile
        LegendFile = VGLegendFolder & "\ColourLegend.INI"
        LegendINI = New IniFile(LegendFile)
        LegendINI.WriteInteger(ItemName, "A", SetColour.A)
        LegendINI.WriteInteger(ItemName, "R", SetColour.R)
        LegendINI.WriteInteger(ItemName, "G", SetColour.G)
        LegendINI.WriteInteger(ItemName, "B", SetColour.B)
    End Sub
    '===================================================================================================
    ' Geotech fields
    Public GeoTechTable As String
    Public GeoTechTCRField As String
    Public GeoTechCoreLossGainField As String
    Public GeoTechRQDField As String
    Public GeoTechRockTypeField As String
    Public GeoTechWeatheringField As String
    Public GeoTechAlterationField As String
    Public GeoTechStrengthField As String
    Public GeoTechNoOfDefectsField As String
    Public GeoTechNoOfDefectSetsField As String
    Public GeoTechDefectTypeField As String
    Public GeoTechF_RoughnessField As String
    Public GeoTechF_InfillTypeField As String
    Public GeoTechF_InfillThicknessField As String
    Public GeoTechF_WeatheringField As String
    Public GeoTechCoreRecPercField As String
    Public GeoTechRQDPercField As String
    Public GeoTechSigHSigVField As String
    Public GeoTechJwField As String
    Public GeoTechSRFField As String
    Public GeoTechJrField As String
    Public GeoTechJaField As String
    Public GeoTechJnField As String
    Public GeoTechQ_Field As String
    Public GeoTechBartonQ_Field As String
    Public GeoTechA1Field As String
    Public GeoTechA2Field As String
    Public GeoTechA3Field As String
    Public GeoTechA4Field As String
    Public GeoTechA5Field As String
    Public GeoTechE1Field As String
    Public GeoTechE2Field As String
    Public GeoTechE3Field As String
    Public GeoTechE4Field As String
    Public GeoTechE5Field As String
    Public GeoTechRMR_Field As String
    Public GeoTechGSI_Field As String
    Public GeoTechQClass_Field As String
    Public GeoTechRMRClass_Field As String

    ''' <summary>
    ''' A named surface model made of numbered objects, each holding numbered groups of triangles.
    ''' </summary>
    Public Class SurpacDTM
        Public Name As String
        Public Objects As New List(Of SurpacObject)
    End Class
    Public Class SurpacObject
        Public Number As Integer
        Public Name As String
        Public Trisolations As New List(Of SurpacTrisolation)
    End Class

    Public Class SurpacTrisolation
        Public Number As Integer
        Public Name As String
        Public Vertices As New List(Of devDept.Geometry.IndexTriangle)
    End Class
    ''' <summary>
    ''' Holds Alpha, Beta, the borehole dip and direction, a dip and dip direction, and a structure
    ''' type, all as plain fields.
    ''' </summary>
    Public Class OrientedStructure
        Public Alpha, Beta As Double
        Public BHDip, BHDir As Double
        Public Dip, DipDir As Double
        Public StructureType As String
        Public Sub CalcDipFromAB_BH()
            Dim Dip, Parallel, Normal As Double
            Parallel = CosD(Beta) * CosD(Alpha)
            Normal = SinD(Beta) * CosD(Alpha)
            Dip = SinD(Alpha)
        End Sub
    End Class
End Module
