' Loads one underground sample channel for a project and borehole from a MySQL database and writes
' a combined results table back. LoadUGChannel reads the designation intervals and one interval
' set per assay field into a new SampleChannel, then calls Calculate on that channel. Calculate
' passes each assay set through InsertDummyIntervals over the range from 0 to the borehole's
' maximum depth, unions it with the designations, and inserts one results row per combined
' interval. Every assay array is used from index 1, so index 0 is never filled.
Option Explicit On
Imports devDept.Geometry
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Imports System.Math
Imports MathNet.Numerics
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports GemBox
Imports GemBox.Spreadsheet
Imports Microsoft.VisualBasic.Compatibility.VB6
Public Class clsUndergroundChannels
#Region "Classes"
    ''' <summary>
    ''' Holds an array of channels next to width averages; each grade average is an array, while
    ''' each width average is a single Decimal.
    ''' </summary>
    Public Class SampleChannelCollection
        Private Channels() As SampleChannel
        Private AverageStopeWidth As Decimal
        Private AverageFaceWidth As Decimal
        Private AverageFaceWidthGrade() As Decimal
        Private AverageStopeWidthGrade() As Decimal
        Private AverageReefWidth As Decimal
        Private AverageReefWidthGrade() As Decimal
        Private AverageChannelWidth As Decimal
        Private AverageChannelWidthGrade() As Decimal

    End Class
    Public Class SampleChannel
        Private hole_id As String
        Private Project As String
        Private y As Double
        Private x As Double
        Private z As Double
        ''' <summary>
        ''' Assay interval sets, one per assay field, stored from index 1; SamplesFieldsCount is the
        ''' last used index, and LoadUGChannel sets both together.
        ''' </summary>
        Private Samples(0) As Intervals
        Private SamplesFieldsCount As Integer = 0
        ''' <summary>
        ''' Designation intervals read by LoadUGChannel; Calculate unions each assay set with these.
        ''' </summary>
        Private Designations As New Intervals
        Private Fields(0) As String
        Private FieldsCount As Integer = 0
        Private max_depth As Decimal
        Private azimuth As Double
        Private dip As Double
        Private RIH As Boolean
        Private RIF As Boolean

        ''' <summary>
        ''' Takes count as the index of the last interval and returns the larger of the two final To
        ''' depths, for example 12.5 for the first assay set and 13.0 for the designations gives
        ''' 13.0.
        ''' </summary>
        Private Function GetMaxChannelDepth() As Decimal
            Dim MinChanneldepth As Decimal = Samples(1).Tos(Samples(1).count)
            If MinChanneldepth < Designations.Tos(Designations.count) Then
                MinChanneldepth = Designations.Tos(Designations.count)
            End If
            Return MinChanneldepth
        End Function
        Public ReadOnly Property StopeWidth() As Decimal
            Get
                Return 1
            End Get
        End Property

        Public ReadOnly Property StopeWidthGrade() As Decimal
            Get
                Return 1
            End Get
        End Property
        Public ReadOnly Property ReefWidth() As Decimal
            Get
                Return 1
            End Get
        End Property
        Public ReadOnly Property ReefWidthGrade() As Decimal
            Get
                Return 1
            End Get
        End Property


        Public ReadOnly Property ChannelWidth() As Decimal
            Get
                Return 1
            End Get
        End Property
        Public ReadOnly Property ChannelWidthGrade() As Decimal
            Get
                Return 1
            End Get
        End Property
        Public ReadOnly Property ChannelMaxDepth() As Decimal
            Get
                Return 1
            End Get
        End Property

        ''' <summary>
        ''' Needs Samples, SamplesFieldsCount, Designations, Project and hole_id already set, as
        ''' LoadUGChannel does; AssayFields must use the same 1-based indexes as Samples.
        ''' </summary>
        Public Sub Calculate(ByVal ResultsTableName As String, ByVal DesignationFieldName As String, ByVal AssayFields() As String)
            Dim i As Integer
            ' Sized to SamplesFieldsCount so indexes 1 to N line up with Samples and AssayFields.
            Dim UGSamples(SamplesFieldsCount) As Intervals
            For i = 1 To SamplesFieldsCount
                ' The "0" values and the depth range from 0 to the borehole's maximum depth go to
                ' InsertDummyIntervals, and its result replaces the stored set.
                Samples(i) = Samples(i).InsertDummyIntervals(Samples(i), "0", "0", 0, DatabaseFunctions.GetMaxDepth(Project, hole_id, False))
                UGSamples(i) = New Intervals
                UGSamples(i) = UGSamples(i).UnionIntervals(Samples(i), Designations)
            Next
            ' Every assay set holds the same intervals, so each row takes its depths and
            ' designation from the first set and one value from each set.
            Dim myConnection As New MyDBConnection
            ' A new command is created for each row so that the parameters added for the previous
            ' row are not carried over.
            For j As Integer = 1 To UGSamples(1).count
                Dim SQLstring As String = "INSERT INTO " & DatabaseFunctions.fPar(ResultsTableName) & " (" & DatabaseFunctions.fPar(ProjectFieldName) & "," & DatabaseFunctions.fPar(BoreholeFieldName) & "," & DatabaseFunctions.fPar(DepthFromFieldName) & "," & DatabaseFunctions.fPar(DepthToFieldName) & "," & DatabaseFunctions.fPar(DesignationFieldName)
                Dim ValueString As String = ") VALUES (@Project,@Borehole,@From,@To,@Designation"
                Dim myCmd As Object = myConnection.Connection.CreateCommand
                ' Column i and placeholder @Valuei are added together so they stay aligned; with
                ' three assay fields the statement has five fixed columns followed by three assay
                ' columns.
                For i = 1 To SamplesFieldsCount
                    SQLstring = SQLstring & "," & DatabaseFunctions.fPar(AssayFields(i))
                    ValueString = ValueString & ",@Value" & i
                    myCmd.Parameters.AddWithValue("@Value" & i, UGSamples(i).Field1(j))
                Next
                myCmd.CommandText = SQLstring & ValueString & ");"
                myCmd.Parameters.AddWithValue("@Project", Project)
                myCmd.Parameters.AddWithValue("@Borehole", hole_id)
                myCmd.Parameters.AddWithValue("@From", UGSamples(1).Froms(j))
                myCmd.Parameters.AddWithValue("@To", UGSamples(1).Tos(j))
                myCmd.Parameters.AddWithValue("@Designation", UGSamples(1).Field2(j))
                myCmd.ExecuteNonQuery()
            Next
            myConnection.Dispose()
        End Sub
        ''' <summary>
        ''' Fills a new SampleChannel rather than the instance it is called on, so callers must use
        ''' the returned object. If an exception occurs before the channel is assigned to the return
        ''' value, the function returns Nothing; if Calculate fails, the loaded channel is still
        ''' returned.
        ''' </summary>
        Public Function LoadUGChannel(ByVal ConnectionString As String, ByVal DesignationTableName As String, ByVal DesignationFieldName As String, ByVal TableToComposite As String, ByVal AssayFields() As String, ByVal ResultsTableName As String, ByVal ProjectName As String, ByVal BoreholeName As String) As SampleChannel
            Dim myConnection As MyDBConnection = Nothing
            Try
                Dim myChannel As New SampleChannel
                myChannel.hole_id = BoreholeName
                myChannel.Project = ProjectName
                Dim ff As Integer = 0
                Dim myDESI As New Intervals
                ' Sorted by From depth, so intervals are added in depth order.
                Dim SQLstring As String = "SELECT " & DatabaseFunctions.fPar(DepthFromFieldName) & "," & DatabaseFunctions.fPar(DepthToFieldName) & "," & DatabaseFunctions.fPar(DesignationFieldName) & " FROM " & DatabaseFunctions.fPar(DesignationTableName) & " WHERE " & DatabaseFunctions.fPar(ProjectFieldName) & " = @Project AND " & DatabaseFunctions.fPar(BoreholeFieldName) & " = @Borehole ORDER BY " & DatabaseFunctions.fPar(DepthFromFieldName) & ";"
                Debug.Print(SQLstring)
                myConnection = New MyDBConnection
                Dim myCmd As Object = myConnection.Connection.CreateCommand
                myCmd.CommandText = SQLstring
                myCmd.Parameters.AddWithValue("@Project", ProjectName)
                myCmd.Parameters.AddWithValue("@Borehole", BoreholeName)
                Dim readerUG As Object = myCmd.ExecuteReader
                While readerUG.Read()
                    myDESI.AddIntervalWithData(readerUG(0), readerUG(1), "", readerUG(2), "", "")
                End While
                readerUG.Close()
                ' The optimised set replaces the one just read and becomes the channel's
                ' designations.
                myDESI = GeneralFunctions.OptimiseIntervals(myDESI)
                myChannel.Designations = myDESI
                ' Sized to the upper bound of AssayFields, so element 0 of AssayFields is never
                ' queried.
                Dim myAssay(UBound(AssayFields)) As Intervals
                For i As Integer = 1 To UBound(AssayFields)
                    myAssay(i) = New Intervals
                    SQLstring = "SELECT " & DatabaseFunctions.fPar(AssayFields(i)) & "," & DatabaseFunctions.fPar(DepthFromFieldName) & "," & DatabaseFunctions.fPar(DepthToFieldName) & " FROM " & DatabaseFunctions.fPar(TableToComposite) & " WHERE " & DatabaseFunctions.fPar(ProjectFieldName) & " = @Project AND " & DatabaseFunctions.fPar(BoreholeFieldName) & " = @Borehole ORDER BY " & DatabaseFunctions.fPar(DepthFromFieldName) & ";"
                    Debug.Print(SQLstring)
                    Dim myCmdAssay As Object = myConnection.Connection.CreateCommand
                    myCmdAssay.CommandText = SQLstring
                    myCmdAssay.Parameters.AddWithValue("@Project", ProjectName)
                    myCmdAssay.Parameters.AddWithValue("@Borehole", BoreholeName)
                    Dim readerAssay As Object = myCmdAssay.ExecuteReader
                    While readerAssay.Read()
                        ' This query lists the assay value first, so columns 1 and 2 are the
                        ' depths and column 0 is the value, unlike the designation query, where
                        ' the value is column 2.
                        myAssay(i).AddIntervalWithData(readerAssay(1), readerAssay(2), "", readerAssay(0), "", "")
                    End While
                    readerAssay.Close()
                Next
                ' The connection is released before Calculate, which opens its own connection, and
                ' it is cleared so that the Finally block does not dispose it a second time.
                myConnection.Dispose()
                myConnection = Nothing
                myChannel.SamplesFieldsCount = UBound(AssayFields)
                myChannel.Samples = myAssay
                LoadUGChannel = myChannel
                LoadUGChannel.Calculate(ResultsTableName, DesignationFieldName, AssayFields)
            Catch ex As Exception
                ' Errors are reported through FormatError and are not rethrown.
                Call FormatError(ex, "While retrieving data for channel" & BoreholeName, True, 0)
            Finally
                If myConnection IsNot Nothing Then myConnection.Dispose()
            End Try
        End Function
    End Class
#End Region
End Class
