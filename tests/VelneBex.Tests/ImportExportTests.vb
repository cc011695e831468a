Imports System.IO
Imports NPOI.SS.UserModel

''' <summary>
''' Each test rebuilds the vbt_io database with NewDatabase, then drives the application's forms
''' through button clicks, through mouse events raised by reflection, and through Answering
''' callbacks that fill in each window it reports; afterwards it checks the database rows or the
''' written files.
''' </summary>
Public Class ImportExportTests
    Implements IDisposable
    ''' <summary>
    ''' The same schema name is written out literally in the information_schema query of
    ''' ColumnRefusedIsIgnored, so renaming it means changing both.
    ''' </summary>
    Private Const Db As String = "vbt_io"
    ''' <summary>
    ''' CodeBase is a URI, so it goes through Uri.LocalPath to become a file path; the Data/io
    ''' folder three levels above the test assembly's folder holds the fixture files read here:
    ''' lith.csv, the lab files, BH1.las and tray.jpg.
    ''' </summary>
    Private Shared ReadOnly DataFolder As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(ImportExportTests).Assembly.CodeBase).LocalPath), "..", "..", "..", "Data", "io")
    ''' <summary>
    ''' Scratch folder for the files the tests write; NewDatabase empties it, so each test sees only
    ''' its own output.
    ''' </summary>
    Private Shared ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "vbt_io")

    ''' <summary>A database made as the explorer makes a new one, with a project P1 holding borehole BH1 and an interval table lith.</summary>
    Private Shared Sub NewDatabase()
        OpenTestDatabase(Db)
        ' Later tests insert into survey, Samples, AssayResults, Documents and CoreStripLogImages,
        ' and they use collar columns such as DateStarted and STRT, none of which are created
        ' here. They rely on the structure that exists after the explorer is shown with these two
        ' flags set.
        NewDB = True
        NewDBGenericStructure = True
        ' Showing the explorer runs inside Answering, so any window it raises while loading is
        ' dealt with rather than left waiting.
        Answering(Sub()
                      Forms.DatabaseExplorer.MdiParent = Forms.frmVelneBex
                      Forms.DatabaseExplorer.Show()
                  End Sub)
        ' IF NOT EXISTS keeps a collar table that is already there. The insert names only these
        ' six columns and places BH1 at x 1000, y 2000, z 100, which the desurvey and .bxf export
        ' tests read back.
        Run(Db, "CREATE TABLE IF NOT EXISTS collar (project varchar(100), hole_id varchar(100), x double, y double, z double, max_depth double)")
        Run(Db, "INSERT INTO collar (project, hole_id, x, y, z, max_depth) VALUES ('P1', 'BH1', 1000, 2000, 100, 10)")
        ' lith is the interval table most tests target; datemodified and modifiedby show up as the
        ' last two columns of the desurvey export, and the table has no key until a test adds one.
        Run(Db, "CREATE TABLE lith (Project varchar(100), hole_id varchar(100), depth_from double, depth_to double, rock varchar(50), datemodified datetime, modifiedby varchar(100))")
        ' Called after the CREATE statements so the refresh sees lith; tests that create further
        ' tables call it again.
        RefreshSchemas(False)
        CurrentProject = "P1"
        ' Deleting and recreating the folder clears files such as lith.csv left by an earlier test
        ' before this test writes its own.
        If Directory.Exists(Work) Then Directory.Delete(Work, True)
        Directory.CreateDirectory(Work)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit disposes after every test, so each test ends with the main window closed.
        Forms.frmVelneBex.Close()
    End Sub

    ''' <summary>Opens the read rows in frmDataImport as the menu handler does, takes the first row as field names, clicks the header of column HeaderClicked (when given) and presses OK on table lith.</summary>
    Private Shared Function ImportIntoLith(Data As Array, Answer As Action(Of Form), Optional HeaderClicked As Integer = -1) As List(Of String)
        ' The data is assigned before Show, the table, project and header choices are set on the
        ' shown form, and OK comes last so the import reads the final settings.
        Return Answering(Sub()
                             Forms.frmDataImport.ImportData = Data
                             Forms.frmDataImport.Show()
                             Forms.frmDataImport.cboTable.Text = "lith"
                             Forms.frmDataImport.cboProject.Text = "P1"
                             Forms.frmDataImport.chkFieldNames.Checked = True
                             ' Setting Checked does not raise MouseClick, so the protected
                             ' OnMouseClick is invoked by reflection to run what the form does
                             ' when a user clicks the field-names box.
                             GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.frmDataImport.chkFieldNames, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
                             ' A DataGridViewCellMouseEventArgs with row -1 denotes a column
                             ' header, so this raises a header click on column HeaderClicked; the
                             ' default of -1 skips it.
                             If HeaderClicked >= 0 Then GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.frmDataImport.DataGridView1, {New DataGridViewCellMouseEventArgs(HeaderClicked, -1, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))})
                             ' Everything shown during the import, including the prompts handled
                             ' by Answer, is collected by Answering and returned as the list of
                             ' messages.
                             Forms.frmDataImport.OK_Button.PerformClick()
                         End Sub, Answer)
    End Function

    <Fact>
    Public Sub ImportCsvAddsMissingField()
        NewDatabase()
        ' lith.csv carries a colour field that lith lacks, so the import reports it. Answering Yes
        ' at the Data Import prompt leads to frmAddField, where VARCHAR is chosen and OK pressed,
        ' and the colour values then arrive with the rows.
        Dim Shown = ImportIntoLith(ReadXLSintoArray(Path.Combine(DataFolder, "lith.csv"), False),
                                   Sub(Window)
                                       If Window Is Forms.frmAddField Then
                                           Forms.frmAddField.cboFieldType.Text = "VARCHAR"
                                           Forms.frmAddField.OK_Button.PerformClick()
                                       ElseIf Window.Text = "Data Import" Then
                                           Window.DialogResult = DialogResult.Yes
                                       End If
                                   End Sub)
        Assert.Contains(Shown, Function(s) s.Contains("The field colour does not exist"))
        Assert.Contains("Import: Successful Import!", Shown)
        ' Both rows of the file land under P1/BH1 with their colour; they are read back ordered by
        ' depth_from and joined as rock/colour pairs.
        Assert.Equal("Sand/Brown;Clay/Grey", Run(Db, "SELECT GROUP_CONCAT(CONCAT(rock, '/', colour) ORDER BY depth_from SEPARATOR ';') FROM lith WHERE Project = 'P1' AND hole_id = 'BH1'"))
    End Sub

    <Fact>
    Public Sub ColumnMappedByItsHeader()
        NewDatabase()
        ' Clicking the header of column 4 opens FieldSelectorCombo, where Ignore is picked. The
        ' exact two-entry list shows that no missing-field prompt follows, unlike the previous
        ' test; the first entry is the selector's window text.
        Dim Shown = ImportIntoLith(ReadXLSintoArray(Path.Combine(DataFolder, "lith.csv"), False), Sub(Window) If Window Is Forms.FieldSelectorCombo Then Forms.FieldSelectorCombo.cboField.SelectedItem = "Ignore", 4)
        Assert.Equal({"Form4", "Import: Successful Import!"}, Shown)
        ' Ignoring one column still imports both rows with their rock values.
        Assert.Equal(2L, Run(Db, "SELECT COUNT(*) FROM lith WHERE rock IS NOT NULL"))
    End Sub

    <Fact>
    Public Sub ColumnRefusedIsIgnored()
        NewDatabase()
        ' Answering No at the Data Import prompt skips the unknown column instead of adding it.
        Dim Shown = ImportIntoLith(ReadXLSintoArray(Path.Combine(DataFolder, "lith.csv"), False), Sub(Window) If Window.Text = "Data Import" Then Window.DialogResult = DialogResult.No)
        Assert.Contains("Import: Successful Import!", Shown)
        Assert.Equal(2L, Run(Db, "SELECT COUNT(*) FROM lith WHERE rock IS NOT NULL"))
        ' No colour column was created; the schema name in the query is the literal value of Db.
        Assert.Equal(0L, Run(Db, "SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = 'vbt_io' AND table_name = 'lith' AND column_name = 'colour'"))
    End Sub

    <Theory>
    <InlineData("xlsx")>
    <InlineData("xls")>
    Public Sub ReadsTheSheetPicked(Extension As String)
        NewDatabase()
        ' CType to IWorkbook gives the If operator one common type for the HSSF (xls) and XSSF
        ' (xlsx) branches.
        Dim Book As IWorkbook = If(Extension = "xls", CType(New NPOI.HSSF.UserModel.HSSFWorkbook, IWorkbook), New NPOI.XSSF.UserModel.XSSFWorkbook)
        ' A decoy sheet comes first, so getting the right data proves that the sheet chosen in
        ' SelectExcelSheet is read rather than the first one.
        Book.CreateSheet("Other").CreateRow(0).CreateCell(0).SetCellValue("x")
        Dim Sheet = Book.CreateSheet("Lith")
        ' Row 0 holds the headers hole_id, depth_from and rock; row 1 holds BH1, 2.5 stored as a
        ' number, and Gravel.
        For r = 0 To 1
            Dim Row = Sheet.CreateRow(r)
            Row.CreateCell(0).SetCellValue(If(r = 0, "hole_id", "BH1"))
            If r = 0 Then Row.CreateCell(1).SetCellValue("depth_from") Else Row.CreateCell(1).SetCellValue(2.5)
            Row.CreateCell(2).SetCellValue(If(r = 0, "rock", "Gravel"))
        Next
        Dim FileName = Path.Combine(Work, "lith." & Extension)
        Using Stream As New FileStream(FileName, FileMode.Create)
            Book.Write(Stream)
        End Using
        Dim Data As Array = Nothing
        ' With True, reading the workbook shows SelectExcelSheet, and the callback picks Lith and
        ' presses OK.
        Dim Shown = Answering(Sub() Data = ReadXLSintoArray(FileName, True),
                              Sub(Window)
                                  Forms.SelectExcelSheet.lstSheets.SelectedItem = "Lith"
                                  Forms.SelectExcelSheet.OK_Button.PerformClick()
                              End Sub)
        ' The array is indexed from 1: element (1, 1) is the first cell of the header row.
        Assert.Equal("hole_id", Data(1, 1))
        ImportIntoLith(Data, Nothing)
        ' The numeric cell comes through as 2.5, so the depth_from match finds the imported row.
        Assert.Equal("Gravel", Run(Db, "SELECT rock FROM lith WHERE depth_from = 2.5"))
    End Sub

    <Fact>
    Public Sub ExportTableToCsvXlsAndXlsx()
        NewDatabase()
        ' The P2 row lies outside project P1 and must not be exported; the header plus the single
        ' P1 row make up the two lines checked below.
        Run(Db, "INSERT INTO lith (Project, hole_id, depth_from, depth_to, rock) VALUES ('P1', 'BH1', 0, 1.5, 'Sand'), ('P2', 'BH9', 0, 2, 'Clay')")
        ' One export per format. Only the extension given to the save dialog differs between
        ' passes, and each file is read back as csv, xls or xlsx, so that extension decides the
        ' format.
        For Each Extension In {"csv", "xls", "xlsx"}
            Answering(Sub() Forms.DatabaseExplorer.TableTocsvToolStripMenuItem.PerformClick(),
                      Sub(Window)
                          If TypeOf Window Is frmSelectTable Then
                              Forms.frmSelectTable.cboProjectName.Text = "P1"
                              Forms.frmSelectTable.cboTableName.Text = "lith"
                              Forms.frmSelectTable.OK_Button.PerformClick()
                          ElseIf Window.Text = "Export Table to Spreadsheet" Then
                              ChooseFile(Forms.DatabaseExplorer.SaveFileDialog1, Path.Combine(Work, "lith." & Extension))
                          End If
                      End Sub)
        Next
        Dim Lines = File.ReadAllLines(Path.Combine(Work, "lith.csv"))
        Assert.Equal(2, Lines.Length)
        ' StartsWith is used because the datemodified and modifiedby columns follow rock, and
        ' their empty values leave the line ending in commas.
        Assert.StartsWith("Project,hole_id,depth_from,depth_to,rock,", Lines(0))
        Assert.StartsWith("P1,BH1,0,1.5,Sand,", Lines(1))
        For Each Extension In {"xls", "xlsx"}
            Using Stream As New FileStream(Path.Combine(Work, "lith." & Extension), FileMode.Open)
                ' The sheet is named after the table. LastRowNum is zero-based, so 1 means the
                ' header plus one data row; cells 3 and 4 are depth_to and rock.
                Dim Sheet = WorkbookFactory.Create(Stream).GetSheet("lith")
                Assert.Equal(1, Sheet.LastRowNum)
                Assert.Equal("rock", Sheet.GetRow(0).GetCell(4).StringCellValue)
                Assert.Equal(1.5, Sheet.GetRow(1).GetCell(3).NumericCellValue)
                Assert.Equal("Sand", Sheet.GetRow(1).GetCell(4).StringCellValue)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub ExportProjectTablesToFolder()
        NewDatabase()
        ' 'Sand, fine' contains a comma, so its CSV field must come out quoted; the P2 rows in
        ' lith and collar must not appear in P1's files.
        Run(Db, "INSERT INTO lith (Project, hole_id, depth_from, depth_to, rock) VALUES ('P1', 'BH1', 0, 1.5, 'Sand'), ('P2', 'BH9', 0, 2, 'Clay'), ('P1', 'BH2', 0, 1, 'Sand, fine')")
        Run(Db, "INSERT INTO collar (project, hole_id) VALUES ('P2', 'BH9')")
        Dim Shown = Answering(Sub()
                                  ' Each call writes into a subfolder named after the project,
                                  ' Work\P1, and reports one Finished Export message.
                                  ExportProjectToFolderCSV("P1", Work)
                                  ExportProjectToFolderXLS("P1", Work)
                                  ExportProjectToFolderXLSX("P1", Work)
                              End Sub)
        Assert.Equal(3, Shown.Where(Function(s) s.EndsWith("Finished Export")).Count)
        Assert.Contains("P1,BH1,0,1.5,Sand", File.ReadAllText(Path.Combine(Work, "P1", "lith.csv")))
        ' The quoted field is followed by a comma because further columns come after rock.
        Assert.Contains("P1,BH2,0,1,""Sand, fine"",", File.ReadAllText(Path.Combine(Work, "P1", "lith.csv")))
        Assert.DoesNotContain("BH9", File.ReadAllText(Path.Combine(Work, "P1", "lith.csv")))
        For Each Extension In {"xls", "xlsx"}
            Using Stream As New FileStream(Path.Combine(Work, "P1", "lith." & Extension), FileMode.Open)
                Assert.Equal("Sand", WorkbookFactory.Create(Stream).GetSheet("lith").GetRow(1).GetCell(4).StringCellValue)
            End Using
            Using Stream As New FileStream(Path.Combine(Work, "P1", "collar." & Extension), FileMode.Open)
                ' Header plus the one P1 collar row: the P2 collar row is left out.
                Assert.Equal(1, WorkbookFactory.Create(Stream).GetSheet("collar").LastRowNum)
            End Using
        Next
    End Sub

    ''' <summary>Exports BH1 to a .BXF file as the menu handler's frmBXFExport does it, for the collar, survey, bhinfo (where there is one) and lith tables of P1/BH1, after adding the lith Rows.</summary>
    Private Shared Function ExportBH1(FileName As String, Optional Rows As String = "('P1', 'BH1', 0, 1.5, 'Sand')") As List(Of String)
        ' Rows is appended directly after VALUES, so callers pass one or more parenthesised tuples
        ' separated by commas.
        Run(Db, "INSERT INTO lith (Project, hole_id, depth_from, depth_to, rock) VALUES " & Rows)
        Return Answering(Sub()
                             Forms.frmBXFExport.Project = "P1"
                             Forms.frmBXFExport.Borehole = "BH1"
                             Forms.frmBXFExport.FilePath = FileName
                             Forms.frmBXFExport.TableName = "lith"
                             Forms.frmBXFExport.MdiParent = Forms.frmVelneBex
                             Forms.frmBXFExport.Show()
                             ' The table rows are ticked after Show, once the grid holds them.
                             For Each Row As DataGridViewRow In Forms.frmBXFExport.dgvTables.Rows
                                 ' Column 0 holds a table name and column 2 its export tick; lith
                                 ' itself is chosen through TableName rather than ticked here.
                                 If Row.Cells(0).Value = "collar" OrElse Row.Cells(0).Value = "survey" OrElse Row.Cells(0).Value = "bhinfo" Then Row.Cells(2).Value = True
                             Next
                             Forms.frmBXFExport.butExport.PerformClick()
                         End Sub)
    End Function

    <Fact>
    Public Sub ExportBoreholeToBxf()
        NewDatabase()
        Dim FileName = Path.Combine(Work, "BH1.bxf")
        ' The second row's rock value contains a double-quote character, which must reach the file
        ' unchanged inside its single quotes.
        Assert.Contains("Export Borehole To a File: Successfully exported borehole BH1 To " & FileName, ExportBH1(FileName, "('P1', 'BH1', 0, 1.5, 'Sand'), ('P1', 'BH1', 1.5, 2, 'Grit 5""')"))
        Dim Text = File.ReadAllText(FileName)
        ' Carriage returns are removed so the two header lines compare with a bare line feed
        ' whatever line ending the file uses.
        Assert.Contains("Project|P1" & vbLf & "Borehole Name|BH1", Text.Replace(vbCr, ""))
        ' Each value line reads field|value|type, with text in single quotes and numbers bare, as
        ' collar's x of 1000 shows.
        Assert.Contains("rock|'Sand'|VARCHAR", Text)
        Assert.Contains("rock|'Grit 5""'|VARCHAR", Text)
        Assert.Contains("x|1000|DOUBLE", Text)
    End Sub

    <Fact>
    Public Sub ImportBoreholeFromBxfReplacesTable()
        NewDatabase()
        Dim FileName = Path.Combine(Work, "BH1.bxf")
        ' survey and bhinfo get a row each so the export carries them; bhinfo is created here, and
        ' the schemas are refreshed so the export form lists it.
        Run(Db, "INSERT INTO survey (project, hole_id, depth, azimuth, dip) VALUES ('P1', 'BH1', 0, 90, -90)")
        Run(Db, "CREATE TABLE bhinfo (Project varchar(100), hole_id varchar(100), note varchar(50))")
        Run(Db, "INSERT INTO bhinfo VALUES ('P1', 'BH1', 'deep')")
        RefreshSchemas(False)
        ExportBH1(FileName)
        ' After the export, the database is altered in ways the import must undo: bhinfo is
        ' emptied, the lith and survey values are changed, and an extra lith row is added at 5–6.
        Run(Db, "DELETE FROM bhinfo")
        Run(Db, "UPDATE lith SET rock = 'Changed'")
        Run(Db, "UPDATE survey SET azimuth = 45")
        Run(Db, "INSERT INTO lith (Project, hole_id, depth_from, depth_to, rock) VALUES ('P1', 'BH1', 5, 6, 'Extra')")
        Dim Preview As frmBXFTablePreview = Nothing
        Dim Shown = Answering(Sub()
                                  Forms.frmBXFImport.FilePath = FileName
                                  Forms.frmBXFImport.MdiParent = Forms.frmVelneBex
                                  Forms.frmBXFImport.Show()
                                  Dim Grid = Forms.frmBXFImport.dgvTables
                                  For Each Row As DataGridViewRow In Grid.Rows
                                      ' lith is set to Replace and every other table to Merge.
                                      Row.Cells(2).Value = If(Row.Cells(0).Value.ToString.Contains("lith"), "Replace", "Merge")
                                  Next
                                  Dim Lith = Grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value.ToString.Contains("lith")).Index
                                  ' The form's private CellContentClick handler is invoked for
                                  ' column 3 of the lith row, which opens a frmBXFTablePreview of
                                  ' the file's lith rows.
                                  GetType(frmBXFImport).GetMethod("dgvTables_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.frmBXFImport, {Grid, New DataGridViewCellEventArgs(3, Lith)})
                                  ' Last takes the most recently opened preview.
                                  Preview = Application.OpenForms.OfType(Of frmBXFTablePreview).Last
                                  Forms.frmBXFImport.btImport.PerformClick()
                              End Sub)
        ' The preview shows the value as written in the file, with its single quotes.
        Assert.Equal("'Sand'", Preview.DataGridView1.Rows(0).Cells("rock").Value)
        Assert.Contains(": Complete import of BH1", Shown.Last)
        ' The import also leaves a BH1.bxf in VGBackupsFolder besides the one in Work.
        Assert.True(File.Exists(VGBackupsFolder & "\BH1.bxf"))
        ' Replace drops both the changed row and the Extra row, leaving just the file's Sand;
        ' Merge sets survey's azimuth back to the file's 90.
        Assert.Equal("Sand", Run(Db, "SELECT GROUP_CONCAT(rock) FROM lith WHERE hole_id = 'BH1'"))
        Assert.Equal("90", Run(Db, "SELECT GROUP_CONCAT(azimuth) FROM survey WHERE hole_id = 'BH1'"))
        ' A table of one row a borehole gets its row back.
        Assert.Equal("deep", Run(Db, "SELECT note FROM bhinfo WHERE hole_id = 'BH1'"))
    End Sub

    <Fact>
    Public Sub MergeIntoAnIntervalTableReplacesTheIntervalsTheFileCovers()
        NewDatabase()
        Dim FileName = Path.Combine(Work, "BH1.bxf")
        ' A primary key on Project, hole_id and depth_from makes lith a keyed interval table for
        ' the merge.
        Run(Db, "ALTER TABLE lith ADD PRIMARY KEY (Project, hole_id, depth_from)")
        ExportBH1(FileName)
        ' The database now has Changed at 0–1.5, which the file covers with Sand, and Extra at
        ' 5–6, which the file does not cover.
        Run(Db, "UPDATE lith SET rock = 'Changed'")
        Run(Db, "INSERT INTO lith (Project, hole_id, depth_from, depth_to, rock) VALUES ('P1', 'BH1', 5, 6, 'Extra')")
        ' Single also requires the import to show exactly one window.
        Assert.Contains(": Complete import of BH1", ImportFile(FileName, "Merge").Single)
        ' Merge put the file's Sand over the covered interval and kept Extra, so the result
        ' ordered by depth is Sand,Extra.
        Assert.Equal("Sand,Extra", Run(Db, "SELECT GROUP_CONCAT(rock ORDER BY depth_from) FROM lith WHERE hole_id = 'BH1'"))
    End Sub

    ''' <summary>Imports FileName as the menu handler does, with Action on every table; gives the windows shown.</summary>
    Private Shared Function ImportFile(FileName As String, Action As String) As List(Of String)
        Return Answering(Sub()
                             Forms.frmBXFImport.FilePath = FileName
                             Forms.frmBXFImport.MdiParent = Forms.frmVelneBex
                             Forms.frmBXFImport.Show()
                             For Each Row As DataGridViewRow In Forms.frmBXFImport.dgvTables.Rows
                                 ' Column 2 of each table row is its action cell, and the same
                                 ' text goes into every row.
                                 Row.Cells(2).Value = Action
                             Next
                             Forms.frmBXFImport.btImport.PerformClick()
                         End Sub)
    End Function

    <Fact>
    Public Sub MergeInsideOneIntervalSplitsIt()
        NewDatabase()
        Dim FileName = Path.Combine(Work, "BH1.bxf")
        ' The file holds lith intervals 40–50 Sand and 50–60 Clay; the database is then reduced to
        ' a single 0–100 Rock interval spanning both.
        ExportBH1(FileName, "('P1', 'BH1', 40, 50, 'Sand'), ('P1', 'BH1', 50, 60, 'Clay')")
        Run(Db, "DELETE FROM lith")
        Run(Db, "INSERT INTO lith (Project, hole_id, depth_from, depth_to, rock) VALUES ('P1', 'BH1', 0, 100, 'Rock')")
        Assert.Equal({"VelneBex: Complete import of BH1"}, ImportFile(FileName, "Merge"))
        ' Merge cuts the 0–100 Rock interval around the file's 40–60 span: 0–40 and 60–100 keep
        ' Rock, and the two file intervals go between them.
        Assert.Equal("0-40 Rock,40-50 Sand,50-60 Clay,60-100 Rock", Run(Db, "SELECT GROUP_CONCAT(CONCAT(depth_from, '-', depth_to, ' ', rock) ORDER BY depth_from) FROM lith"))
    End Sub

    <Theory>
    <InlineData("Merge")>
    <InlineData("Replace")>
    Public Sub DatesComeBackAsTheyWere(Action As String)
        NewDatabase()
        Dim FileName = Path.Combine(Work, "BH1.bxf")
        ' lith.datemodified becomes DATE, so the round trip covers a DATE column as well as the
        ' other tables' date columns.
        Run(Db, "ALTER TABLE lith MODIFY datemodified DATE")
        Run(Db, "UPDATE collar SET DateStarted = '2019-05-06'")
        Run(Db, "INSERT INTO survey (project, hole_id, depth, azimuth, dip, DateModified) VALUES ('P1', 'BH1', 0, 90, -90, '2020-01-02')")
        Run(Db, "INSERT INTO lith (Project, hole_id, depth_from, depth_to, rock, datemodified) VALUES ('P1', 'BH1', 2, 3, 'Clay', '2021-02-03')")
        ExportBH1(FileName)
        ' The export has captured the dates; these updates clear them and change the values, so
        ' only the import can bring them back.
        Run(Db, "UPDATE collar SET DateStarted = NULL")
        Run(Db, "UPDATE survey SET azimuth = 45, DateModified = NULL")
        Run(Db, "UPDATE lith SET rock = 'Changed', datemodified = NULL")
        ' A day-first date, as the format's comment gives them, reads the same in a month-first locale.
        File.WriteAllText(FileName, File.ReadAllText(FileName).Replace("2019-05-06", "06/05/2019 00:00:00"))
        Dim Shown As List(Of String) = Nothing
        ' Shown is assigned inside the lambda and read after InCulture returns.
        InCulture("en-US", Sub() Shown = ImportFile(FileName, Action))
        Assert.Equal("VelneBex: Complete import of BH1", Shown.Last)
        ' Casting the DATE to CHAR gives its year-month-day text, so a day and month swap would
        ' show here.
        Assert.Equal("2019-05-06", Run(Db, "SELECT CAST(DateStarted AS CHAR) FROM collar WHERE hole_id = 'BH1'"))
        Assert.Equal("90 2020-01-02", Run(Db, "SELECT GROUP_CONCAT(CONCAT_WS(' ', azimuth, DateModified)) FROM survey WHERE hole_id = 'BH1'"))
        ' CONCAT_WS skips NULLs. The Sand row from ExportBH1's default never had a date, so it
        ' shows no date part, while Clay gets its date back.
        Assert.Equal("Sand,Clay 2021-02-03", Run(Db, "SELECT GROUP_CONCAT(CONCAT_WS(' ', rock, datemodified) ORDER BY depth_from) FROM lith WHERE hole_id = 'BH1'"))
    End Sub

    <Fact>
    Public Sub TwoFilesPickedAtOnceAreBothImported()
        NewDatabase()
        Dim FileName = Path.Combine(Work, "BH1.bxf")
        ExportBH1(FileName)
        ' BH2.bxf is a copy of BH1's file with every BH1 replaced, so it describes a second
        ' borehole with the same rows.
        File.WriteAllText(Path.Combine(Work, "BH2.bxf"), File.ReadAllText(FileName).Replace("BH1", "BH2"))
        ' lith is emptied so that both boreholes' rows must come from the files.
        Run(Db, "DELETE FROM lith")
        Dim Shown = Answering(Sub()
                                  Forms.DatabaseExplorer.BoreholeFromFileToolStripMenuItem.PerformClick()
                                  ' Picking two files opens one frmBXFImport for each; ToList
                                  ' takes a snapshot of the open forms before the imports run.
                                  For Each Import In Application.OpenForms.OfType(Of frmBXFImport).ToList
                                      Import.btImport.PerformClick()
                                  Next
                              End Sub, Sub(Window) If Window.Text = "Import borehole from .bxf" Then ChooseFile(Forms.DatabaseExplorer.OpenFileDialog1, """" & FileName & """ """ & Path.Combine(Work, "BH2.bxf") & """"))
        ' The list holds exactly one file dialog and then one completion message per file, in the
        ' order picked.
        Assert.Equal({"Import borehole from .bxf", "VelneBex: Complete import of BH1", "VelneBex: Complete import of BH2"}, Shown)
        Assert.Equal("BH1 Sand,BH2 Sand", Run(Db, "SELECT GROUP_CONCAT(CONCAT(hole_id, ' ', rock) ORDER BY hole_id) FROM lith"))
    End Sub
    ''' <summary>Fills in a Mono file dialog with FileName and presses Save, as a user would (its create/overwrite prompts, which a timer tick cannot answer, are taken as yes).</summary>
    Private Shared Sub ChooseFile(Dialog As FileDialog, FileName As String)
        ' Only a save dialog has the create and overwrite prompts; an open dialog goes straight to
        ' filling in the name.
        If TypeOf Dialog Is SaveFileDialog Then
            CType(Dialog, SaveFileDialog).CreatePrompt = False
            CType(Dialog, SaveFileDialog).OverwritePrompt = False
        End If
        Dim Flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' fileNameComboBox and openSaveButton are private fields of Mono's FileDialog reached by
        ' reflection; setting the text and clicking the button stand in for a user's typing and
        ' click.
        CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(Dialog), ComboBox).Text = FileName
        CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(Dialog), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub DesurveyAndExportIntervalTable()
        NewDatabase()
        ' Two intervals, 0–2 and 2–4, on a vertical hole: both survey stations have dip -90, so x
        ' and y stay at the collar's 1000 and 2000.
        Run(Db, "INSERT INTO lith (Project, hole_id, depth_from, depth_to, rock) VALUES ('P1', 'BH1', 0, 2, 'Sand'), ('P1', 'BH1', 2, 4, 'Clay')")
        Run(Db, "INSERT INTO survey (project, hole_id, depth, azimuth, dip) VALUES ('P1', 'BH1', 0, 90, -90), ('P1', 'BH1', 10, 90, -90)")
        ' EastingField is cleared so that the final assert shows the value chosen in
        ' frmQuickMapOptions was stored.
        EastingField = ""
        For Each Extension In {"csv", "str", "dat"}
            Dim FileName = Path.Combine(Work, "lith." & Extension)
            ' Each pass answers the map options, the table picker and the save dialog, and the
            ' extension given to the dialog decides the output format.
            Answering(Sub() Forms.DatabaseExplorer.DesurveyAndExportTablesToolStripMenuItem.PerformClick(),
                                  Sub(Window)
                                      If TypeOf Window Is frmQuickMapOptions Then
                                          Forms.frmQuickMapOptions.cboEastingField.Text = "x"
                                          Forms.frmQuickMapOptions.cboNorthingField.Text = "y"
                                          Forms.frmQuickMapOptions.cboElevationField.Text = "z"
                                          Forms.frmQuickMapOptions.OK_Button.PerformClick()
                                      ElseIf TypeOf Window Is frmSelectTable Then
                                          Forms.frmSelectTable.cboProjectName.Text = "P1"
                                          Forms.frmSelectTable.cboTableName.Text = "lith"
                                          Forms.frmSelectTable.OK_Button.PerformClick()
                                      ElseIf Window.Text = "Desurvey and Export Table" Then
                                          ChooseFile(Forms.DatabaseExplorer.SaveFileDialog1, FileName)
                                      End If
                                  End Sub)
        Next
        ' z drops below the collar's 100 by each interval's mid-depth: 0–2 gives 100 − 1 = 99 and
        ' 2–4 gives 100 − 3 = 97. y, x and z lead the columns, then lith's own.
        Assert.Equal({"y,x,z,Project,hole_id,depth_from,depth_to,rock,datemodified,modifiedby,", "2000,1000,99,P1,BH1,0,2,Sand,,", "2000,1000,97,P1,BH1,2,4,Clay,,"}, File.ReadAllLines(Path.Combine(Work, "lith.csv")))
        Dim Str = File.ReadAllLines(Path.Combine(Work, "lith.str"))
        ' The .str file starts with a line naming the table, puts the first interval as record 1
        ' on its third line, and ends with a zero END line.
        Assert.StartsWith("lith,", Str(0))
        Assert.Equal("1,2000,1000,99,P1,BH1,0,2,Sand,,", Str(2))
        Assert.Equal("0, 0.000, 0.000, 0.000, END", Str.Last)
        Dim Dat = File.ReadAllLines(Path.Combine(Work, "lith.dat"))
        ' The .dat file starts with its column count, 10 (y, x and z plus lith's seven columns),
        ' followed by one column name per line.
        Assert.Equal({"10", "y", "x", "z", "Project"}, Dat.Take(5))
        ' Its last line is the Clay interval, tab-separated, checked on its first four values.
        Assert.Equal("2000" & vbTab & "1000" & vbTab & "97" & vbTab & "P1", String.Join(vbTab, Dat.Last.Split(vbTab).Take(4)))
        Assert.Equal("x", EastingField)
    End Sub

    <Fact>
    Public Sub CorePhotoSavedAndReadBack()
        NewDatabase()
        Dim Photo = Path.Combine(Work, "core.jpg")
        ' A blank 40 by 20 JPEG is enough, since only the width is checked when the image is read
        ' back.
        Using Picture As New Bitmap(40, 20), Stream As New FileStream(Photo, FileMode.Create)
            Picture.Save(Stream, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Dim Form As AddCorePhoto = Nothing
        Answering(Sub()
                      ' Form is assigned before butLoad is clicked, so the callback's use of
                      ' Form.OpenFileDialog1 reaches the opened form.
                      Forms.DatabaseExplorer.BoreholeCoreImagesToolStripMenuItem.PerformClick()
                      Form = Application.OpenForms.OfType(Of AddCorePhoto).Last
                      Form.butLoad.PerformClick()
                      Form.cboProject.Text = "P1"
                      Form.cboBorehole.Text = "BH1"
                      Form.txDepthFrom.Text = "1"
                      Form.txDepthTo.Text = "2"
                      Form.cboTableName.Text = "CoreStripLogImages"
                      Form.cboFieldName.Text = "CoreImage"
                      Form.butSave1.PerformClick()
                  End Sub, Sub(Window) If Window.Text = "Select Image File" Then ChooseFile(Form.OpenFileDialog1, Photo))
        ' A fractional depth is written with a point, whatever the culture.
        InCulture("de-DE", Sub() Answering(Sub()
                                               Form.butLoad.PerformClick()
                                               Form.txDepthFrom.Text = "2.5"
                                               Form.txDepthTo.Text = "3"
                                               Form.butSave1.PerformClick()
                                           End Sub, Sub(Window) If Window.Text = "Select Image File" Then ChooseFile(Form.OpenFileDialog1, Photo)))
        Assert.Equal(1L, Run(Db, "SELECT COUNT(*) FROM CoreStripLogImages WHERE depth_from = 2.5 AND depth_to = 3"))
        Using Connection As New MySql.Data.MySqlClient.MySqlConnection(ServerConnection & ";database=" & Db)
            Connection.Open()
            ' The blob comes back as a Byte array; decoding it as an image and checking the width
            ' shows the stored bytes are the photo.
            Dim Bytes = CType(New MySql.Data.MySqlClient.MySqlCommand("SELECT CoreImage FROM CoreStripLogImages WHERE Project = 'P1' AND hole_id = 'BH1' AND depth_from = 1 AND depth_to = 2", Connection).ExecuteScalar, Byte())
            Using Image = Drawing.Image.FromStream(New MemoryStream(Bytes))
                Assert.Equal(40, Image.Width)
            End Using
        End Using
    End Sub

    ''' <summary>Opens FileName through File > Import > Assay Results, marks cells in frmLabImportDataGrid as a user does (select the column/row pairs, press the named button) and presses Import.</summary>
    Private Shared Function ImportLabFile(FileName As String, Marks As List(Of Tuple(Of String, Integer()())), Optional Answer As DialogResult = DialogResult.None, Optional Table As String = "AssayResults") As List(Of String)
        Return Answering(Sub()
                             Forms.DatabaseExplorer.AssayResultsToolStripMenuItem.PerformClick()
                             Dim Lab = Application.OpenForms.OfType(Of frmLabImportDataGrid).Last
                             Lab.txBatch.Text = "B1"
                             Lab.cboAssayResults.Text = Table
                             ' Each mark clears the selection, selects its cells given as {column,
                             ' row} pairs, then presses the button found by name in
                             ' FlowLayoutPanel1, so one mark's cells never carry into the next.
                             For Each Mark In Marks
                                 Lab.DataGridView1.ClearSelection()
                                 For Each Cell In Mark.Item2
                                     Lab.DataGridView1.Item(Cell(0), Cell(1)).Selected = True
                                 Next
                                 CType(Lab.FlowLayoutPanel1.Controls(Mark.Item1), Button).PerformClick()
                             Next
                             Lab.btnImport.PerformClick()
                             ' The import hands SQL to the explorer's BackGroundSQL worker; the
                             ' loop pumps messages until the queue is empty and the worker is
                             ' idle, so the caller's queries see every write.
                             Do While Forms.DatabaseExplorer.BackGroundSQL.SQLInQueue > 0 OrElse Forms.DatabaseExplorer.BackGroundSQL.bgw.IsBusy
                                 Application.DoEvents()
                             Loop
                         End Sub, Sub(Window)
                                      If Window.Text = "Import data from Laboratory Results File" Then
                                          ' A relative name is looked up in DataFolder; rooted
                                          ' names, such as files written to Work, are used as they
                                          ' are.
                                          ChooseFile(Forms.DatabaseExplorer.OpenFileDialog1, If(Path.IsPathRooted(FileName), FileName, Path.Combine(DataFolder, FileName)))
                                      ElseIf TypeOf Window Is SelectExcelSheet Then
                                          Forms.SelectExcelSheet.lstSheets.SelectedIndex = 0
                                          Forms.SelectExcelSheet.OK_Button.PerformClick()
                                      ElseIf Window.GetType.Name = "MessageBoxForm" Then
                                          ' Every message box during the import gets the same
                                          ' Answer, so one call cannot answer two prompts
                                          ' differently.
                                          Window.DialogResult = Answer
                                      End If
                                  End Sub)
    End Function

    <Theory>
    <InlineData("csv")>
    <InlineData("xlsx")>
    Public Sub AssayResultsImport(Extension As String)
        NewDatabase()
        ' Only S001 and S002 are in Samples, and the hole_id BH1 on their results below comes from
        ' these rows.
        Run(Db, "INSERT INTO Samples (Project, hole_id, depth_from, depth_to, samp_id) VALUES ('P1', 'BH1', 0, 1, 'S001'), ('P1', 'BH1', 1, 2, 'S002')")
        Dim FileName = Path.Combine(DataFolder, "lab.csv")
        ' For xlsx, the CSV is copied into a sheet with numeric text stored as numbers through
        ' Val, so 0.50 becomes the number 0.5; this is why the expected duplicate value differs by
        ' extension.
        If Extension = "xlsx" Then
            Dim Book As New NPOI.XSSF.UserModel.XSSFWorkbook
            Dim Sheet = Book.CreateSheet("Results")
            Dim Lines = File.ReadAllLines(FileName)
            For r = 0 To Lines.Length - 1
                Dim Row = Sheet.CreateRow(r)
                Dim Values = Lines(r).Split(","c)
                For c = 0 To Values.Length - 1
                    If IsNumeric(Values(c)) Then Row.CreateCell(c).SetCellValue(Val(Values(c))) Else Row.CreateCell(c).SetCellValue(Values(c))
                Next
            Next
            FileName = Path.Combine(Work, "lab.xlsx")
            Using Stream As New FileStream(FileName, FileMode.Create)
                Book.Write(Stream)
            End Using
        End If
        ' Marks use {column, row}: sample numbers in column 0 at rows 1–2, the result headers in
        ' row 0 at columns 1–2, and one row each for blank, standard and duplicate at rows 3, 4
        ' and 5.
        Dim Shown = ImportLabFile(FileName, New List(Of Tuple(Of String, Integer()())) From {
                                  Tuple.Create("btnSampleNumbers", {({0, 1}), ({0, 2})}),
                                  Tuple.Create("btnResultColumns", {({1, 0}), ({2, 0})}),
                                  Tuple.Create("btnBlanks", {({0, 3})}),
                                  Tuple.Create("btnStandards", {({0, 4})}),
                                  Tuple.Create("btnDuplicates", {({0, 5})})})
        Assert.Contains(Shown, Function(s) s.Contains("not found in the destination table : Au Cu"))
        Assert.DoesNotContain(Shown, Function(s) s.Contains("Not yet"))
        ' The lab file itself is stored whole in Documents under the hole_id 'Laboratory Result
        ' Files', so its length equals the file's size.
        Assert.Equal(New FileInfo(FileName).Length, Run(Db, "SELECT LENGTH(EmbeddedDocument) FROM Documents WHERE hole_id = 'Laboratory Result Files'"))
        ' Rows are ordered by samp_id, then Type. Only the two RESULT1 rows carry BH1; the blank,
        ' standard and duplicate rows show no trailing part, so CONCAT_WS dropped their hole_id as
        ' NULL.
        Assert.Equal("BLK-A/BLANK1/<0.01/2;S001/DUPLICATE1/" & If(Extension = "xlsx", "0.5", "0.50") & "/118;S001/RESULT1/0.52/120/BH1;S002/RESULT1/<0.01/85/BH1;STD-1/STANDARD1/1.05/500",
                     Run(Db, "SELECT GROUP_CONCAT(CONCAT_WS('/', samp_id, Type, Au, Cu, hole_id) ORDER BY samp_id, Type SEPARATOR ';') FROM AssayResults WHERE Batch = 'B1'"))
        ' Samples takes each result with the file's name. S002's below-limit <0.01 becomes 0.005
        ' there, half the 0.01 limit, while AssayResults keeps the text.
        Assert.Equal("S001/0.52/120/lab." & Extension & ";S002/0.005/85/lab." & Extension, Run(Db, "SELECT GROUP_CONCAT(CONCAT_WS('/', samp_id, Au, Cu, LabFileName) ORDER BY samp_id SEPARATOR ';') FROM Samples WHERE Batch = 'B1'"))
    End Sub

    <Fact>
    Public Sub BlanksOfOneBatchGoToTheChosenTableNumberedInTurn()
        NewDatabase()
        ' LabResults copies AssayResults' structure and is chosen as the target table.
        Run(Db, "CREATE TABLE LabResults LIKE AssayResults")
        Dim FileName = Path.Combine(Work, "lab_blanks.csv")
        ' Two blank rows share one name, and no sample numbers are marked.
        File.WriteAllLines(FileName, {"samp_id,Au", "BLK,0.01", "BLK,0.02"})
        ImportLabFile(FileName, New List(Of Tuple(Of String, Integer()())) From {Tuple.Create("btnResultColumns", {({1, 0})}), Tuple.Create("btnBlanks", {({0, 1}), ({0, 2})})}, Table:="LabResults")
        ' The blanks are numbered in file order, BLANK1 then BLANK2, and nothing reaches
        ' AssayResults.
        Assert.Equal("BLK/BLANK1/0.01;BLK/BLANK2/0.02", Run(Db, "SELECT GROUP_CONCAT(CONCAT_WS('/', samp_id, Type, Au) ORDER BY Type SEPARATOR ';') FROM LabResults"))
        Assert.Equal(0L, Run(Db, "SELECT COUNT(*) FROM AssayResults"))
    End Sub

    <Fact>
    Public Sub QcFileMarksItsBlanksAndStandardsWithAnUnnamedColumnAmongTheResults()
        NewDatabase()
        Dim FileName = Path.Combine(Work, "B1_QC.csv")
        ' A title line and eight empty lines put the header at row 9. Column 2 has an empty header
        ' and no values, and an empty line separates the blank from the standard.
        File.WriteAllLines(FileName, {"JB1 QC", "", "", "", "", "", "", "", "", "samp_id,Au,,Cu", "BLANK,0.01,,2", "", "STD-1,1.05,,500"})
        ' Only the three header cells at row 9 are marked; no blank or standard button is pressed.
        ImportLabFile(FileName, New List(Of Tuple(Of String, Integer()())) From {Tuple.Create("btnResultColumns", {({1, 9}), ({2, 9}), ({3, 9})})})
        ' The rows are still typed BLANK1 and STANDARD1, and Cu comes from column 3 past the
        ' unnamed column.
        Assert.Equal("BLANK/BLANK1/0.01/2;STD-1/STANDARD1/1.05/500", Run(Db, "SELECT GROUP_CONCAT(CONCAT_WS('/', samp_id, Type, Au, Cu) ORDER BY samp_id SEPARATOR ';') FROM AssayResults"))
    End Sub

    <Fact>
    Public Sub LabFileWithNoHeaderRow()
        NewDatabase()
        ' Only sample numbers are marked, starting at row 0, with no result columns, so the import
        ' asks for header fields and writes nothing.
        Dim Shown = ImportLabFile("lab_noheader.csv", New List(Of Tuple(Of String, Integer()())) From {Tuple.Create("btnSampleNumbers", {({0, 0}), ({0, 1})})})
        Assert.Contains("VelneBex: Select the header fields", Shown)
        Assert.Equal(0L, Run(Db, "SELECT COUNT(*) FROM AssayResults"))
    End Sub

    <Fact>
    Public Sub ReimportOverwritesExistingResults()
        NewDatabase()
        Run(Db, "INSERT INTO Samples (Project, hole_id, depth_from, depth_to, samp_id) VALUES ('P1', 'BH1', 0, 1, 'S001')")
        ' The marks take S001 from row 1 and the Au column from the header row.
        Dim Marks = New List(Of Tuple(Of String, Integer()())) From {Tuple.Create("btnSampleNumbers", {({0, 1})}), Tuple.Create("btnResultColumns", {({1, 0})})}
        ImportLabFile("lab.csv", Marks)
        ' The rerun file has the same sample with a new Au; Yes answers both the overwrite prompt
        ' and the apply-to-all question.
        Dim Shown = ImportLabFile("lab_rerun.csv", Marks, DialogResult.Yes)
        Assert.Contains(Shown, Function(s) s.Contains("Assay results already exist for this sample number (S001)"))
        Assert.Contains("VelneBex: Apply to all samples?", Shown)
        ' One row remains, holding the rerun's value, so the earlier result was overwritten rather
        ' than joined by a second row.
        Assert.Equal("S001/RESULT1/9.99", Run(Db, "SELECT GROUP_CONCAT(CONCAT_WS('/', samp_id, Type, Au)) FROM AssayResults"))
        ' A sample not found after one that was found takes no borehole.
        ImportLabFile("lab.csv", New List(Of Tuple(Of String, Integer()())) From {Tuple.Create("btnSampleNumbers", {({0, 1}), ({0, 2})}), Tuple.Create("btnResultColumns", {({1, 0})})}, DialogResult.No)
        ' CONCAT_WS keeps empty strings but drops NULLs, so the trailing slash shows that S002's
        ' hole_id is an empty string.
        Assert.Equal("S002/", Run(Db, "SELECT CONCAT_WS('/', samp_id, hole_id) FROM AssayResults WHERE samp_id = 'S002'"))
    End Sub

    <Fact>
    Public Sub ImportLasLog()
        NewDatabase()
        Run(Db, "CREATE TABLE gamma (Project varchar(100), hole_id varchar(100), DEPT double, GR double, datemodified datetime, modifiedby varchar(100))")
        ' gamma is created and the schemas refreshed before the import, so frmDataImport can offer
        ' it.
        RefreshSchemas(False)
        Dim Shown = Answering(Sub()
                                  Forms.DatabaseExplorer.DataFromCSVFileToolStripMenuItem.PerformClick()
                                  Forms.frmDataImport.cboTable.Text = "gamma"
                                  Forms.frmDataImport.chkFieldNames.Checked = True
                                  ' As in ImportIntoLith, the field-names box is clicked through
                                  ' the protected OnMouseClick.
                                  GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.frmDataImport.chkFieldNames, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
                                  Forms.frmDataImport.OK_Button.PerformClick()
                              End Sub, Sub(Window)
                                           If Window.Text = "Import data from file" Then
                                               ChooseFile(Forms.DatabaseExplorer.OpenFileDialog1, Path.Combine(DataFolder, "BH1.las"))
                                           ElseIf Window.Text = "Import LAS File" Then
                                               ' The borehole box arrives prefilled with BH1 and is
                                               ' accepted as it is.
                                               Assert.Equal("BH1", Window.Controls.OfType(Of TextBox).Single.Text)
                                               Window.AcceptButton.PerformClick()
                                           ElseIf Window.GetType.Name = "MessageBoxForm" AndAlso Window.Text = "Log ASCII Standard Import" Then
                                               Window.DialogResult = DialogResult.Yes
                                           End If
                                       End Sub)
        ' The exact list fixes the order of windows: file dialog, first LAS prompt, borehole box,
        ' collar question, then success.
        Assert.Equal({"Import data from file", "Log ASCII Standard Import", "Import LAS File", "Log ASCII Standard Import: Add the well information to the collar table?", "Import: Successful Import!"}, Shown)
        ' DEPT 1.5 has no GR; CONCAT_WS drops its NULL, leaving three parts.
        Assert.Equal("P1/BH1/1/45.5;P1/BH1/1.5", Run(Db, "SELECT GROUP_CONCAT(CONCAT_WS('/', Project, hole_id, DEPT, GR) ORDER BY DEPT SEPARATOR ';') FROM gamma"))
        ' The well information goes into the borehole's collar row.
        Assert.Equal(1L, Run(Db, "SELECT COUNT(*) FROM collar WHERE Project = 'P1' AND hole_id = 'BH1' AND STRT IS NOT NULL"))
    End Sub

    ''' <summary>Raises a mouse event on the control as a user's mouse would.</summary>
    Private Shared Sub Mouse(Target As Control, EventName As String, X As Integer, Y As Integer)
        ' The method name is built from EventName, so MouseDown raises OnMouseDown; every call
        ' uses the left button, one click and no wheel delta.
        GetType(Control).GetMethod("On" & EventName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {New MouseEventArgs(MouseButtons.Left, 1, X, Y, 0)})
    End Sub

    <Fact>
    Public Sub CoreTrayImagesSaved()
        NewDatabase()
        Dim Photo = Path.Combine(DataFolder, "tray.jpg")
        Dim Tray As frmProcessCoreTray = Nothing
        Dim EditedTo = ""
        ' The photo is held open for reading only, as a viewer holds it.
        Dim Viewer As New FileStream(Photo, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim Shown = Answering(Sub()
                                  Forms.DatabaseExplorer.CoreBoxImagesToolStripMenuItem.PerformClick()
                                  Tray = Application.OpenForms.OfType(Of frmProcessCoreTray).Last
                                  Tray.ToolStripButton1.PerformClick()
                                  Tray.tscCoreTrayType.SelectedIndex = 0
                                  Tray.tsbSelectRectangle.PerformClick()
                                  ' The four corner clicks mark a 208 by 73 rectangle, whose width
                                  ' becomes the width of the stored core box image.
                                  For Each Corner In {New Point(0, 0), New Point(208, 0), New Point(0, 73), New Point(208, 73)}
                                      Mouse(Tray.PictureBox1, "MouseDown", Corner.X, Corner.Y)
                                  Next
                                  Tray.tsbRectifyImage.PerformClick()
                                  ' A new interval is dragged from x 20 to x 120 along y 5. Edit,
                                  ' then a move and a click at x 60 inside that span, opens
                                  ' frmProcessCoreTrayPopup.
                                  Tray.tsbNewInterval.PerformClick()
                                  Mouse(Tray.PictureBox1, "MouseDown", 20, 5)
                                  Mouse(Tray.PictureBox1, "MouseUp", 120, 5)
                                  Tray.tsbEdit.PerformClick()
                                  Mouse(Tray.PictureBox1, "MouseMove", 60, 5)
                                  Mouse(Tray.PictureBox1, "MouseClick", 60, 5)
                                  Tray.ToolStripButton6.PerformClick()
                                  Tray.tsbSave.PerformClick()
                              End Sub, Sub(Window)
                                           If TypeOf Window Is diaSelectProject_Borehole Then
                                               CType(Window, diaSelectProject_Borehole).cboProject.Text = "P1"
                                               CType(Window, diaSelectProject_Borehole).cboBorehole.Text = "BH1"
                                               CType(Window, diaSelectProject_Borehole).OK_Button.PerformClick()
                                           ElseIf Window.Text = "Select Interval" Or Window.Text = "Save Core Tray Dimensions " Then
                                               ' Both windows have one text box: Select Interval
                                               ' gets 1, and the tray dimensions window gets the
                                               ' name Test HQ. Its window text must be matched with
                                               ' its trailing space.
                                               Window.Controls.OfType(Of TextBox).Single.Text = If(Window.Text = "Select Interval", "1", "Test HQ")
                                               Window.AcceptButton.PerformClick()
                                           ElseIf TypeOf Window Is frmProcessCoreTrayPopup Then
                                               ' The popup's depth-to before the edit is kept for
                                               ' the assert, then changed to 1.6.
                                               EditedTo = CType(Window, frmProcessCoreTrayPopup).txDepthTo.Text
                                               CType(Window, frmProcessCoreTrayPopup).txDepthTo.Text = "1.6"
                                               CType(Window, frmProcessCoreTrayPopup).butEdit.PerformClick()
                                           ElseIf TypeOf Window Is diaSaveCoreBoxPopup Then
                                               CType(Window, diaSaveCoreBoxPopup).Button1.PerformClick()
                                               CType(Window, diaSaveCoreBoxPopup).txCoreBoxNumber.Text = "T1"
                                               CType(Window, diaSaveCoreBoxPopup).OK_Button.PerformClick()
                                           ElseIf Window.GetType.Name = "DialogForm" Then
                                               ' The file dialog raised during the sequence is
                                               ' answered with tray.jpg while Viewer still holds it
                                               ' open.
                                               ChooseFile(Tray.OpenFileDialog1, Photo)
                                           End If
                                       End Sub)
        ' The read-only handle is released only after all the saving is done.
        Viewer.Dispose()
        Assert.Equal("1.50", EditedTo)
        Assert.Contains("Save Core Images: Images Successfully Saved", Shown)
        ' The tray dimensions file gets a line for the new tray type; TrimEnd drops the final line
        ' break before EndsWith.
        Assert.EndsWith("Test HQ,1.045,0.370,5,0.005,0.02,0.01,0.025,0.01", File.ReadAllText(VGFileFolder & "\Core Tray Dimensions.csv").TrimEnd())
        Using Connection As New MySql.Data.MySqlClient.MySqlConnection(ServerConnection & ";database=" & Db)
            Connection.Open()
            For Each Table In {"CoreBoxImages", "CoreImages"}
                ' Both tables hold a row for the edited interval 1–1.6 with box number T1; the box
                ' image is 208 wide, matching the rectangle, and the core image is 99 wide.
                Dim Reader = New MySql.Data.MySqlClient.MySqlCommand("SELECT Image, CoreBoxNumber FROM " & Table & " WHERE Project = 'P1' AND hole_id = 'BH1' AND depth_from = 1 AND depth_to = 1.6", Connection).ExecuteReader
                Assert.True(Reader.Read)
                Assert.Equal("T1", Reader(1))
                Using Image = Drawing.Image.FromStream(New MemoryStream(CType(Reader(0), Byte())))
                    Assert.Equal(If(Table = "CoreBoxImages", 208, 99), Image.Width)
                End Using
                Reader.Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ExportOneBoreholeTableToBxf()
        NewDatabase()
        Run(Db, "INSERT INTO lith (Project, hole_id, depth_from, depth_to, rock) VALUES ('P1', 'BH1', 0, 1.5, 'Sand')")
        ' The explorer's current borehole and table decide what iExportToFile exports.
        CurrentBorehole = "BH1"
        CurrentTable = "lith"
        Dim Suggested = ""
        Answering(Sub()
                      Forms.DatabaseExplorer.iExportToFile.PerformClick()
                      Forms.frmBXFExport.butExport.PerformClick()
                  End Sub, Sub(Window)
                               If Window.Text = "Export borehole to .bxf" Then
                                   ' The suggested name is read from the dialog before ChooseFile
                                   ' saves under that same name in Work.
                                   Suggested = Forms.DatabaseExplorer.SaveFileDialog1.FileName
                                   ChooseFile(Forms.DatabaseExplorer.SaveFileDialog1, Path.Combine(Work, Suggested))
                               End If
                           End Sub)
        ' The suggested name joins the borehole and the table with a dash.
        Assert.Equal("BH1-lith.bxf", Suggested)
        Dim Text = File.ReadAllText(Path.Combine(Work, "BH1-lith.bxf"))
        Assert.Contains("rock|'Sand'|VARCHAR", Text)
        ' Only the current table goes into the file: the collar line with x 1000 is absent.
        Assert.DoesNotContain("x|1000|DOUBLE", Text)
    End Sub
End Class
