''' <summary>
''' Loads the CompoundLoggingCodes table into memory and answers lookups of the field names and
''' descriptions stored for one table, code field and code. LoadCompoundLoggingCodes must run first.
''' It groups consecutive rows that share those three values into one CompoundCode, and stores their
''' uppercased key at the same position in Lookup. Callers then set TableName, CodeFieldName and
''' Code, and each read of FieldsList or ValuesList rebuilds the key to find the matching group.
''' </summary>
Public Class clsCompoundLoggingCodes
    ''' <summary>
    ''' Position of the current key in Lookup and Codes, or -1 when there is no match; reset on
    ''' every list read.
    ''' </summary>
    Private UniqueIndex
    Private Class CompoundCode
        Public FieldsList As New List(Of String)
        Public Valueslist As New List(Of String)
        Public Sub New()
            FieldsList.Clear()
            Valueslist.Clear()
        End Sub
    End Class
    Private Codes As New List(Of CompoundCode)
    ''' <summary>
    ''' Keys of the form TABLE|CODEFIELD|CODE, uppercased, one per group; entry i matches Codes(i).
    ''' </summary>
    Private Lookup As New List(Of String)
    Private HasCompoundCodes As Boolean = False
    Private TblNm As String = ""
    Private FldNm As String = ""
    Private ThisCode As String = ""
    Public Function LoadCompoundLoggingCodes() As Boolean
        Dim dbConnection As Globals.MyDBConnection = Nothing
        Dim cmd = Nothing
        Dim Reader = Nothing
        Try
            Codes.Clear()
            Lookup.Clear()
            HasCompoundCodes = False
            dbConnection = New Globals.MyDBConnection()
            Dim sql As String = "SELECT CompoundLoggingCodes.TableName, CompoundLoggingCodes.CodeField, CompoundLoggingCodes.Code,CompoundLoggingCodes.FieldName, CompoundLoggingCodes.Description" &
                             " " &
                             "FROM  CompoundLoggingCodes" &
                             " ORDER BY CompoundLoggingCodes.TableName, CompoundLoggingCodes.CodeField , CompoundLoggingCodes.Code;"
            Dim S1 As String
            Dim tmpobj As CompoundCode
            Dim ErrorCd As Boolean = False
            cmd = dbConnection.Connection.CreateCommand
            cmd.CommandText = sql
            Reader = cmd.ExecuteReader()

            Dim ThisTbl As String = ""
            Dim ThisField As String = ""
            ' This local hides the ThisCode field, so loading leaves the Code property unchanged.
            Dim ThisCode As String = ""
            Dim ThisRcd As String = ""
            Do While Reader.[Read]()
                HasCompoundCodes = True
                tmpobj = New CompoundCode()
                ' Walks every group of the sorted result and ends only when reading past the last
                ' row fails, so the enclosing Read loop just fetches the first row.
                Do
                    ' A changed key starts a new group; rows (Orders,Status,A,F1,D1),
                    ' (Orders,Status,A,F2,D2), (Orders,Status,B,F3,D3) give keys ORDERS|STATUS|A
                    ' and ORDERS|STATUS|B, with fields F1,F2 for the first.
                    If Reader(0) <> ThisTbl Or Reader(1) <> ThisField Or Reader(2) <> ThisCode Then
                        ThisRcd = UCase(Reader(0)) & "|" & UCase(Reader(1)) & "|" & UCase(Reader(2))
                        ThisTbl = Reader(0)
                        ThisField = Reader(1)
                        ThisCode = Reader(2)
                    End If
                    Do While ThisTbl = Reader(0) And ThisField = Reader(1) And ThisCode = Reader(2)
                        tmpobj.FieldsList.Add(Reader(3).ToString)
                        tmpobj.Valueslist.Add(Reader(4).ToString)
                        Try
                            ' End of data shows up as the exception from Reader(2) after the final
                            ' row, not through the return value of read.
                            Reader.read()
                            S1 = Reader(2)
                        Catch ex As Exception
                            ErrorCd = True
                            Exit Do
                        End Try
                    Loop
                    ' Adding key and group together keeps Lookup and Codes index-aligned.
                    Lookup.Add(ThisRcd.ToString)
                    Codes.Add(tmpobj)
                    tmpobj = New CompoundCode()
                    If ErrorCd Then
                        Exit Do
                    End If
                Loop

            Loop
            Reader.Close()
            cmd.Dispose()
            dbconnection.Dispose()
            ' Also True when the table has no rows; HasCodes tells the two apart.
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing Then Reader.Close()
            If cmd IsNot Nothing Then cmd.Dispose()
            If dbConnection IsNot Nothing Then dbConnection.Dispose()
            Return False
        End Try
    End Function
    Public ReadOnly Property HasCodes As Boolean
        Get
            Return HasCompoundCodes
        End Get
    End Property
    Public Property TableName As String
        Get
            Return TblNm
        End Get
        Set(value As String)
            TblNm = value
        End Set
    End Property
    Public Property CodeFieldName As String
        Get
            Return FldNm
        End Get
        Set(value As String)
            FldNm = value
        End Set
    End Property
    Public Property Code As String
        Get
            Return ThisCode
        End Get
        Set(value As String)
            ThisCode = value
        End Set
    End Property
    Public ReadOnly Property FieldsList As List(Of String)
        Get
            ' Recomputes the index from the current TableName, CodeFieldName and Code on each
            ' read, so changing them selects another group; Nothing means no match.
            GetFieldsAndValues()
            If UniqueIndex >= 0 Then
                Return Codes(UniqueIndex).FieldsList
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property ValuesList As List(Of String)
        Get
            GetFieldsAndValues()
            If UniqueIndex >= 0 Then
                Return Codes(UniqueIndex).Valueslist
            Else
                Return Nothing
            End If
        End Get
    End Property
    Private Sub GetFieldsAndValues()
        UniqueIndex = -1
        Try
            If IsNothing(TblNm) Or IsNothing(FldNm) Then
                Exit Sub
            End If
            ' An empty part cannot form a key, so the index stays -1.
            If FldNm = "" Or TblNm = "" Or ThisCode = "" Then
                Exit Sub
            End If
            Dim UniqueField As String
            ' Uppercasing matches the stored keys, so lookups ignore case; IndexOf returns the
            ' first matching group.
            UniqueField = UCase(TblNm) & "|" & UCase(FldNm) & "|" & UCase(ThisCode)
            UniqueIndex = Lookup.IndexOf(UniqueField)
        Catch ex As Exception

        End Try

    End Sub
End Class
