' Handles treeview menu actions in the database explorer: it opens a map window for the current
' borehole, shows help on hover, and builds SQL datasheets for submitted controls and laboratory
' standards. The datasheet handler reads the clicked node's full path and chooses a query by which
' path field holds the category name. It then passes the SQL and a caption to ShowDatasheet. The
' map window's docking follows a setting in the defaults INI file.
Imports System.IO
Imports System.Text
Imports devDept.Geometry

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

#Region "Laboratory Submission Material Treeview"
    Private Sub ShowBoreholeOnMapToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowBoreholeOnMapToolStripMenuItem.Click
        WaitCursor()


        Dim defaultsini As New IniFile(DefaultsFileName)

        QuickMapHandle = New frmMap()

        ' A missing "2DDock" key falls back to "Undocked Window", so the map opens as a top-level
        ' window unless the INI names another value. Any other value makes it an MDI child of
        ' frmVelneBex.
        If defaultsini.GetString("Defaults", "2DDock", "Undocked Window") = "Undocked Window" Then
            QuickMapHandle.MdiParent = Nothing
        Else
            QuickMapHandle.MdiParent = frmVelneBex
        End If
        QuickMapHandle.Dock = DockStyle.None
        QuickMapHandle.Show()

        ' Borehole and scale are assigned after Show, so Invalidate is called to make the visible
        ' window repaint with them.
        QuickMapHandle.Borehole = CurrentBorehole
        QuickMapHandle.mscale = 10
        QuickMapHandle.Invalidate()
    End Sub
    Private Sub BoreholeFromFileToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles BoreholeFromFileToolStripMenuItem.MouseEnter
        ShowHelpTopic("Import Borehole From File")
    End Sub
    Private Sub DatasheetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatasheetToolStripMenuItem.Click
        ' The four If blocks are independent, not ElseIf, so every pattern the path matches opens
        ' its own datasheet. For example, with "Submitted Controls" in field 5 and control "12" in
        ' field 6, the query filters on project and ControlName, and the caption reads "<project>
        ' Submitted Control 12".
        If fParse(ClickedNode.FullPath, 5, "\") = "Submitted Controls" And fParse(ClickedNode.FullPath, 6, "\") <> "" Then
            ' Only the project name has its single quotes doubled and is wrapped in quotes here;
            ' the control name goes through NumberString instead.
            Dim s As String = "SELECT SubmittedControls.ControlName, AssayResults.* FROM SubmittedControls INNER JOIN AssayResults ON SubmittedControls." & fPar(SampleNumberFieldName) & " = AssayResults." & fPar(SampleNumberFieldName) & " AND SubmittedControls." & fPar(ProjectFieldName) & " = AssayResults." & fPar(ProjectFieldName) & " WHERE AssayResults.Type='RESULT1' AND SubmittedControls." & fPar(ProjectFieldName) & "='" & Replace(CurrentProject, "'", "''") & "' AND SubmittedControls.ControlName =" & NumberString(fParse(ClickedNode.FullPath, 6, "\")) & ";"
            Debug.Print(s)
            ShowDatasheet(s, CurrentProject & " Submitted Control " & fParse(ClickedNode.FullPath, 6, "\"), True)
        End If
        ' Here the category sits two fields deeper, at field 7, and field 6 holds the batch. The
        ' control in field 8 and the batch in field 6 both filter the query and both appear in the
        ' caption.
        If fParse(ClickedNode.FullPath, 7, "\") = "Submitted Controls" And fParse(ClickedNode.FullPath, 8, "\") <> "" Then
            Dim s As String = "SELECT SubmittedControls.ControlName, AssayResults.* FROM SubmittedControls INNER JOIN AssayResults ON SubmittedControls." & fPar(SampleNumberFieldName) & " = AssayResults." & fPar(SampleNumberFieldName) & " AND SubmittedControls." & fPar(ProjectFieldName) & " = AssayResults." & fPar(ProjectFieldName) & " WHERE AssayResults.Type='RESULT1' AND SubmittedControls." & fPar(ProjectFieldName) & "='" & Replace(CurrentProject, "'", "''") & "' AND SubmittedControls.ControlName =" & NumberString(fParse(ClickedNode.FullPath, 8, "\")) & " And SubmittedControls.Batch =" & NumberString(fParse(ClickedNode.FullPath, 6, "\")) & ";"
            Debug.Print(s)
            ShowDatasheet(s, CurrentProject & " Submitted Control " & fParse(ClickedNode.FullPath, 8, "\") & " Batch " & fParse(ClickedNode.FullPath, 6, "\"), True)
        End If

        If fParse(ClickedNode.FullPath, 5, "\") = "Laboratory Standards" And fParse(ClickedNode.FullPath, 6, "\") <> "" Then
            ' Laboratory standards are read from AssayResults alone, matched on sample number,
            ' with no join and no Type filter. Unlike the controls query, the project value here
            ' goes through NumberString.
            Dim s As String = "SELECT AssayResults.*  FROM AssayResults WHERE AssayResults." & fPar(ProjectFieldName) & "=" & NumberString(CurrentProject) & " AND AssayResults." & fPar(SampleNumberFieldName) & "=" & NumberString(fParse(ClickedNode.FullPath, 6, "\")) & ";"
            Debug.Print(s)
            ShowDatasheet(s, CurrentProject & " Laboratory Standard " & fParse(ClickedNode.FullPath, 6, "\"), True)
        End If

        If fParse(ClickedNode.FullPath, 7, "\") = "Laboratory Standards" And fParse(ClickedNode.FullPath, 8, "\") <> "" Then
            Dim s As String = "SELECT AssayResults.*  FROM AssayResults WHERE AssayResults." & fPar(ProjectFieldName) & "=" & NumberString(CurrentProject) & " AND AssayResults." & fPar(SampleNumberFieldName) & "=" & NumberString(fParse(ClickedNode.FullPath, 8, "\")) & " And AssayResults.Batch =" & NumberString(fParse(ClickedNode.FullPath, 6, "\")) & ";"
            ShowDatasheet(s, CurrentProject & " Laboratory Standard " & fParse(ClickedNode.FullPath, 8, "\") & " Batch " & fParse(ClickedNode.FullPath, 6, "\"), True)
        End If
    End Sub

    Private Sub cmsStandards_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsStandards.Opening

    End Sub

#End Region
End Class
