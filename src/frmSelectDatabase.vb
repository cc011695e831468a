' Lists the database definition files (*.DBdef) found in VGFileFolder and lets the user open one
' or remove one. The list is filled on Load or Shown, but only when it is empty, and the entry
' recorded as "LastOpened" in the defaults ini file is preselected. Opening a database does
' several things in order: it sets CurrentDBDefName and CurrentDBDefFile, calls LoadGlobals,
' reports details through HelpMessage, closes this form and shows DatabaseExplorer docked left
' inside frmVelneBex. It then stores the opened name back as "LastOpened", so the next listing
' preselects it.
Imports System.IO
Imports VelneBex.Globals
Imports VelneBex.GeneralFunctions
Imports VelneBex.CommonFunctions
Imports VelneBex.DatabaseFunctions

Public Class frmSelectDatabase

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Emptying the list here means the Count = 0 checks in Load and Shown fill it again the
        ' next time the form appears.
        lvDatabases.Items.Clear()
        Me.Close()
    End Sub

    Public Sub PopulateListView()

        Try

            Dim nDBIndex As Integer
            Dim sDBIniFile As IniFile
            Dim sLastDatabase As String

            Dim dir As New System.IO.DirectoryInfo(VGFileFolder)
            Dim files() As System.IO.FileInfo
            ' Items show the file name without its extension, so "Sales.DBdef" appears as "Sales".
            ' OpenDatabase rebuilds the path from that same text.
            files = dir.GetFiles("*.DBdef")
            Dim file As System.IO.FileInfo

            Dim fileName As String
            Dim accessDate As Date

            For Each file In files
                fileName = file.Name
                accessDate = file.LastAccessTime

                lvDatabases.Items.Add(RemoveFileExt(fileName))
            Next file

            sDBIniFile = New IniFile(DefaultsFileName)
            ' When the key is absent, the literal "Nothing" is compared, so no item is selected
            ' unless a definition has that name.
            sLastDatabase = sDBIniFile.GetString("Database", "LastOpened", "Nothing")

            For nDBIndex = 0 To lvDatabases.Items.Count - 1
                If lvDatabases.Items(nDBIndex).Text = sLastDatabase Then
                    lvDatabases.Items(nDBIndex).Selected = True
                    lvDatabases.Items(nDBIndex).EnsureVisible()
                    ' Gives the list focus so the preselected item shows as the active selection.
                    lvDatabases.Select()
                End If
            Next
        Catch ex As Exception
            FormatError(ex)
        End Try
    End Sub

    Private Sub frmSelectDatabase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The same check runs in Shown, so whichever event runs second adds no duplicate items.
        If lvDatabases.Items.Count = 0 Then Call PopulateListView()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBConnectionWizard.Show()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Call WaitCursor()
        Call OpenDatabase()
        Me.Close()
    End Sub


    Private Sub lvDatabases_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvDatabases.DoubleClick
        ' Blocks a second double-click while opening is in progress. The list is enabled again
        ' after a successful open or in the Catch.
        lvDatabases.Enabled = False
        Call WaitCursor()
        Call OpenDatabase()
    End Sub

    Private Sub OpenDatabase()

        Try

            Dim nItemIndex As Integer
            Dim sDatabaseName As String
            Dim sDBIniFile As IniFile

            Cursor.Current = Cursors.WaitCursor

            sDBIniFile = New IniFile(CurrentDBDefFile)

            ' Returning here leaves all Current* globals unchanged.
            If lvDatabases.SelectedIndices.Count = 0 Then
                Exit Sub
            End If

            For Each nItemIndex In lvDatabases.SelectedIndices

                sDatabaseName = lvDatabases.Items(nItemIndex).Text

                CurrentDBDefName = sDatabaseName

                ' Runs before the path is built and LoadGlobals reads the file, so the demo
                ' definition can be in place first.
                If sDatabaseName = "Demo Database" Then Call CheckAndCreateDemoDB()

                ' For example, the item "Sales" gives VGFileFolder & "\Sales.DBdef".
                CurrentDBDefFile = VGFileFolder & "\" & CurrentDBDefName & ".DBdef"


                ' Must come before the HelpMessage calls, which read CurrentDBType and
                ' CurrentDBPath.
                Call LoadGlobals(CurrentDBDefFile)

                Call HelpMessage("Opening Database : " & CurrentDBDefName)
                Call HelpMessage("Database Type : " & CurrentDBType)

                If CurrentDBType = "MSAccess" Then
                    Call HelpMessage("Database Path : " & CurrentDBPath)
                End If

                Call Me.Close()

                ' Uses the form's default instance, not a new window.
                Dim newfrmDatabaseExplorer As DatabaseExplorer = DatabaseExplorer
                newfrmDatabaseExplorer.MdiParent = frmVelneBex
                newfrmDatabaseExplorer.Dock = DockStyle.Left
                newfrmDatabaseExplorer.Show()


            Next nItemIndex

            sDBIniFile = New IniFile(DefaultsFileName)
            ' Read back by PopulateListView to preselect this entry next time.
            sDBIniFile.WriteString("Database", "LastOpened", CurrentDBDefName)

            lvDatabases.Enabled = True
            Call DefaultCursor1()

            Exit Sub

        Catch ex As Exception
            lvDatabases.Enabled = True
            Call DefaultCursor1()
            ErrorHandling.FormatError(ex)

        End Try
    End Sub


    Private Sub AscendingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AscendingToolStripMenuItem.Click

        ' Sort reorders the items already listed, and the menu checks track the current order.
        lvDatabases.Sorting = SortOrder.Ascending
        AscendingToolStripMenuItem.Checked = True
        DescendingToolStripMenuItem.Checked = False

        lvDatabases.Sort()

    End Sub

    Private Sub DescendingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DescendingToolStripMenuItem.Click

        lvDatabases.Sorting = SortOrder.Descending
        AscendingToolStripMenuItem.Checked = False
        DescendingToolStripMenuItem.Checked = True

        lvDatabases.Sort()

    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        Dim nItemIndex As Integer
        Dim sDatabaseName As String

        Try

            If lvDatabases.SelectedIndices.Count = 0 Then Exit Sub

            ' The selection is copied into an array because removing items from the list while
            ' enumerating SelectedItems would change that collection.
            Dim oSelectedItems(lvDatabases.SelectedItems.Count - 1) As ListViewItem
            lvDatabases.SelectedItems.CopyTo(oSelectedItems, 0)

            For Each oItem As ListViewItem In oSelectedItems
                sDatabaseName = oItem.Text

                ' The user is asked once per selected item. Answering No keeps both the file and
                ' the list entry.
                If MsgBox("Would you like to remove this database from the list?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = vbYes Then
                    ' With AllDialogs, cancelling the shell dialog throws
                    ' OperationCanceledException. It is caught below, so that item stays and the
                    ' remaining items are skipped.
                    FileIO.FileSystem.DeleteFile(VGFileFolder & "\" & sDatabaseName & ".DBdef",
                                                      Microsoft.VisualBasic.FileIO.UIOption.AllDialogs,
                                                      Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)

                    lvDatabases.Items.Remove(oItem)
                End If
            Next

            Exit Sub

        Catch ex As Exception
            FormatError(ex)
        End Try

    End Sub

    Private Sub lvDatabases_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvDatabases.SelectedIndexChanged

    End Sub

    Private Sub frmSelectDatabase_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If lvDatabases.Items.Count = 0 Then Call PopulateListView()
    End Sub

End Class
