' Builds a CSV report of a chosen folder's structure. For each immediate subfolder, it writes a
' header row naming that subfolder's own subfolders, then a row of their file counts, optionally
' followed by a grid of file names. It saves the text as FileCount.csv inside the chosen folder
' and opens it. Other menu handlers open a Gantt chart of the current project and a Gantt test
' form.
Option Explicit On

Imports System.Data.OleDb
Imports System.IO
Imports System.Threading.Thread
Imports MySql.Data.MySqlClient


Imports GemBox.Spreadsheet


Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

    Private Sub ReportFolderStructureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportFolderStructureToolStripMenuItem.Click
        FolderBrowserDialog1.Description = "Select Folder to Report"
        If FolderBrowserDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim folder As String = FolderBrowserDialog1.SelectedPath
        If folder = "" Then Exit Sub
        Dim ReportFiles As Boolean = False
        ' Cancel ends without a report; Yes adds file-name rows under each count row, while No
        ' keeps only the header and count rows.
        Dim answer = MsgBox("Report File Names?", MsgBoxStyle.YesNoCancel, "Report Folder Structure")
        Select Case answer
            Case vbCancel
                Exit Sub
            Case MsgBoxResult.Yes
                ReportFiles = True
            Case MsgBoxResult.No
                ReportFiles = False
        End Select
        Try
            UseWaitCursor = True
            Dim TotalText As String = ""

            Dim Subfolders As List(Of String) = GetSubfolderPaths(folder)
            Dim SubfolderNames As List(Of String) = GetSubfolderNames(folder)

            Dim AllSubfolders As New List(Of String)
            Dim sep As String = ","
            'loop thru each subfolder
            For Each sF As String In Subfolders
                Dim Subfoldernams As List(Of String) = GetSubfolderNames(sF)
                Dim SubfolderPaths As List(Of String) = GetSubfolderPaths(sF)
                For Each subsubfolder In Subfoldernams
                    If Not AllSubfolders.Contains(subsubfolder) Then AllSubfolders.Add(subsubfolder)
                Next
                Dim Subf_count As Integer = Subfoldernams.Count
                ' Rows are indexed by sub-subfolder from 1 and columns by file position from 1, so
                ' row 0 and column 0 are never filled; the width starts at 0 and only grows.
                Dim files(Subf_count, 0) As String
                Dim x As Integer = 0
                ' The row label is the name at the same position in SubfolderNames as this path
                ' has in Subfolders.
                Dim ThisLine As String = SubfolderNames(Subfolders.IndexOf(sF))
                For Each Subfld As String In Subfoldernams
                    sep = sep & Subfld & ","
                    INCR(x)
                    Dim subsubsubfolder As String = sF & "/" & Subfld
                    Dim FileCount As Integer = CountFiles(subsubsubfolder, "*", False)
                    Dim fnames As List(Of String) = Directory.GetFiles(subsubsubfolder).ToList
                    ThisLine &= "," & CStr(FileCount)
                    ' Only the last dimension can be resized with Preserve, so the grid widens to
                    ' the largest file count seen so far for this subfolder while keeping names
                    ' already stored.
                    If FileCount > UBound(files, 2) Then ReDim Preserve files(Subf_count, FileCount)
                    'repopulate this row with filenames
                    For F As Integer = 1 To FileCount
                        files(x, F) = ReturnFileNameNoFolders(fnames(F - 1))
                    Next
                Next
                TotalText &= sep & vbCrLf
                TotalText &= ThisLine & vbCrLf
                If ReportFiles Then
                    ' Each output row lists the I-th file of every sub-subfolder side by side; for
                    ' A with 2 files and B with 3, the grid is 3 wide and the third row is ",,b3,"
                    ' because A's cell there is empty.
                    For I As Integer = 1 To UBound(files, 2)
                        Dim thisrow As String = ","
                        For j As Integer = 1 To Subfoldernams.Count
                            thisrow &= files(j, I) & ","
                        Next
                        TotalText &= thisrow & vbCrLf
                    Next
                    TotalText &= vbCrLf
                End If

                ' Resetting the grid and the header text keeps one subfolder's names and header
                ' from carrying into the next block.
                ReDim files(Subf_count, 0)
                sep = ","
            Next
            ' The whole report is built in memory first and overwrites any earlier FileCount.csv
            ' in the chosen folder.
            Dim sw As StreamWriter = New StreamWriter(folder & "/FileCount.csv")
            sw.Write(TotalText)
            sw.Close()
            OpenDocument(folder & "/FileCount.csv")
        Catch ex As Exception
            ' Any failure, such as a folder that cannot be read, goes to FormatError, and the wait
            ' cursor is still cleared in Finally.
            FormatError(ex, " while trying to enumerate files", False, 0)
        Finally
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub ReportFolderStructureToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles ReportFolderStructureToolStripMenuItem.MouseEnter
        ShowHelpTopic("Report Folder Structure")
    End Sub

    Private Sub GanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GanToolStripMenuItem.Click
        Try
            UseWaitCursor = True
            ' The chart form gets the current project and the names of its start and completion
            ' date fields, and is populated before it is shown.
            Dim GanttForm As New frmGanttChart
            GanttForm.Project = CurrentProject
            GanttForm.DateCompletedField = "DateCompleted"
            GanttForm.DateStartedField = "DateStarted"
            GanttForm.PopulateGantt()
            GanttForm.Show()
        Catch ex As Exception
            FormatError(ex, " Gantt Chart", False, 0)
        Finally
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub TestGanttToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim G As New GanttTestForm
        G.Show()
    End Sub


    Private Sub ValidationRulesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ValidationRulesToolStripMenuItem.Click

    End Sub
End Class
