Imports System.IO

''' <summary>
''' Reads and writes an INI file of [Section] headers and Key=Value lines. Sections and keys are
''' matched without regard to case; writing creates the file and its folder when missing.
''' </summary>
Public Class IniFile
    Private ReadOnly FileName As String

    Public Sub New(ByVal FileName As String)
        Me.FileName = FileName
    End Sub

    ''' <summary>
    ''' Reads the file again on every call, so a lookup sees writes made since. Returns DefaultValue
    ''' when the section is missing or has no such key.
    ''' </summary>
    Public Function GetString(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As String) As String
        Dim Lines As List(Of String) = ReadLines()
        Dim i As Integer = FindKey(Lines, Section, Key)
        If i < 0 Then Return DefaultValue
        ' The value is everything after the first "=", trimmed, so the line "Name = a=b " gives
        ' "a=b".
        Return Lines(i).Substring(Lines(i).IndexOf("="c) + 1).Trim
    End Function

    Public Function GetInteger(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As Integer) As Integer
        Dim Value As Integer
        ' A missing key comes back as "", which fails TryParse, so both missing and non-numeric
        ' values give DefaultValue.
        If Integer.TryParse(GetString(Section, Key, ""), Value) Then Return Value
        Return DefaultValue
    End Function

    Public Sub WriteInteger(ByVal Section As String, ByVal Key As String, ByVal Value As Integer)
        WriteString(Section, Key, Value.ToString)
    End Sub

    Public Sub WriteString(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        Dim Lines As List(Of String) = ReadLines()
        Dim i As Integer = FindKey(Lines, Section, Key)
        ' A new key goes at the end of its section, just before the next header or at the end of
        ' the file. A missing section is first appended at the end of the file.
        If i < 0 Then
            i = FindSection(Lines, Section)
            If i < 0 Then
                Lines.Add("[" & Section & "]")
                i = Lines.Count - 1
            End If
            ' Scanning starts on the line after the header. With lines "[A]", "x=1", "[B]" and a
            ' new key in A, i goes 0, 1, 2, stops at "[B]", and an empty line is inserted at 2.
            i += 1
            Do While i < Lines.Count AndAlso Not Lines(i).TrimStart.StartsWith("[")
                i += 1
            Loop
            ' The inserted empty line is overwritten on the next step, so new and existing keys
            ' share that assignment.
            Lines.Insert(i, "")
        End If
        ' The whole line is replaced, so spacing around "=" and the stored case of the key are not
        ' kept.
        Lines(i) = Key & "=" & Value
        ' GetFullPath gives a bare file name a folder, so GetDirectoryName has something to
        ' create.
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(FileName)))
        File.WriteAllLines(FileName, Lines)
    End Sub

    Private Function ReadLines() As List(Of String)
        ' A missing file reads as no lines, so reads return their defaults and the first write
        ' creates the file.
        If Not File.Exists(FileName) Then Return New List(Of String)
        Return File.ReadAllLines(FileName).ToList
    End Function

    Private Function FindSection(ByVal Lines As List(Of String), ByVal Section As String) As Integer
        For i As Integer = 0 To Lines.Count - 1
            ' Spaces around a header are ignored, but spaces inside the brackets must match.
            If String.Equals(Lines(i).Trim, "[" & Section & "]", StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Private Function FindKey(ByVal Lines As List(Of String), ByVal Section As String, ByVal Key As String) As Integer
        Dim i As Integer = FindSection(Lines, Section)
        If i < 0 Then Return -1
        For i = i + 1 To Lines.Count - 1
            ' The search stops at the next header, so the same key in a later section is never
            ' matched.
            If Lines(i).TrimStart.StartsWith("[") Then Exit For
            Dim EqualsAt As Integer = Lines(i).IndexOf("="c)
            ' EqualsAt > 0 skips lines with no "=" and lines whose key is empty. The first
            ' matching line in the section wins.
            If EqualsAt > 0 AndAlso String.Equals(Lines(i).Substring(0, EqualsAt).Trim, Key, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function
End Class
