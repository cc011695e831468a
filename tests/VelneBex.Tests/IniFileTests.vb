Imports System.IO

Public Class IniFileTests
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath, Path.GetRandomFileName)

    <Fact>
    Public Sub WritesAndReadsBackKeysBySection()
        Dim Ini As New IniFile(Path.Combine(Folder, "New Folder", "Test.DBdef"))
        Ini.WriteString("Database", "Type", "MySQL")
        Ini.WriteString("Tables", "Collar", "Boreholes")
        Ini.WriteInteger("SavedSQL", "Count", 3)
        Ini.WriteString("database", "TYPE", "ODBC")
        Assert.Equal("ODBC", Ini.GetString("Database", "Type", ""))
        Assert.Equal("Boreholes", Ini.GetString("Tables", "collar", ""))
        Assert.Equal(3, Ini.GetInteger("SavedSQL", "Count", 0))
        Assert.Equal(1, File.ReadAllLines(Path.Combine(Folder, "New Folder", "Test.DBdef")).Count(Function(l) l.StartsWith("TYPE=", StringComparison.OrdinalIgnoreCase)))
    End Sub

    <Fact>
    Public Sub MissingFileSectionOrKeyGivesTheDefault()
        Dim Ini As New IniFile(Path.Combine(Folder, "None.ini"))
        Assert.Equal("Nothing", Ini.GetString("Database", "LastOpened", "Nothing"))
        ' Sections can be named by integers; section 2 is never written, and the text value in
        ' section 1 is not a number, so both reads fall back to their defaults.
        Ini.WriteString(1, "Field", "Lithology")
        Assert.Equal("Lithology", Ini.GetString(1, "Field", ""))
        Assert.Equal("", Ini.GetString(2, "Field", ""))
        Assert.Equal(7, Ini.GetInteger(1, "Field", 7))
    End Sub
End Class
