' Calculates the orientation of planes measured in borehole core, either for one set of values
' typed on the form or for every row of a chosen depth table. For a table, butOK_Click picks
' boreholes by project and borehole filters, desurveys each borehole once, and reads each row's
' depth and its two angle columns. It then writes the survey dip and azimuth at that depth, plus
' the plane dip and dip direction, back to the row. The radio buttons set the measurement
' conventions passed to DipAndDipDirFromAlphaBeta, and the combos are chained so that changing a
' table or project refills the lists that depend on it.
Imports System.Globalization

Public Class frmOrientedCore
    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    Private Sub frmOrientedCore_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AddTableNamesAsItems(cboTableName)
        AddProjectsToCombo(cboProject, True, CurrentProject)
        LoadFormEntries(Me)
    End Sub

    Private Sub cboTableName_TextChanged(sender As Object, e As EventArgs) Handles cboTableName.TextChanged
        ' Each output and input field list is rebuilt from the newly chosen table, so field names
        ' from a previously selected table cannot be picked.
        AddFieldNamesAsItems(cboAlpha, cboTableName.Text)
        AddFieldNamesAsItems(cboBeta, cboTableName.Text)
        AddFieldNamesAsItems(cboDip, cboTableName.Text)
        AddFieldNamesAsItems(cboDipDir, cboTableName.Text)
    End Sub

    Private Sub butOK_Click(sender As Object, e As EventArgs) Handles butOK.Click
        Dim MyConnection As MyDBConnection = Nothing
        Try
            ' An empty borehole entry is not an error; further down it is treated like "*" and
            ' selects every borehole in the project filter.
            If cboTableName.Text = "" Or cboAlpha.Text = "" Or cboBeta.Text = "" Or cboDip.Text = "" Or cboDipDir.Text = "" Then
                Beep() : HelpMessage("Error : Missing required entry") : Exit Sub
            End If
            ' Entries are saved before any work starts, so they are kept even if the calculation
            ' later fails.
            SaveFormEntries(Me)

            ' The UPDATE below writes to all four columns, so each is created as DOUBLE if the
            ' table lacks it.
            If Not CheckIfFieldExists(cboTableName.Text, cboDip.Text) Then AddField(cboTableName.Text, cboDip.Text, "DOUBLE", True, True, False)
            If Not CheckIfFieldExists(cboTableName.Text, cboDipDir.Text) Then AddField(cboTableName.Text, cboDipDir.Text, "DOUBLE", True, True, False)
            If Not CheckIfFieldExists(cboTableName.Text, "SurveyDip") Then AddField(cboTableName.Text, "SurveyDip", "DOUBLE", True, True, False)
            If Not CheckIfFieldExists(cboTableName.Text, "SurveyAzimuth") Then AddField(cboTableName.Text, "SurveyAzimuth", "DOUBLE", True, True, False)

            Dim sSQL As String = ""
            Dim sProject As String = ""
            Dim sBhName As String = ""
            Dim sUpdate As String
            Dim sEleQuery As String
            Dim bPoint As Boolean
            'get the boreholes to process
            sSQL = "SELECT " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," &
                                fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "," &
                                fPar(BoreholeTableName) & "." & fPar(MaxDepthFieldName) &
                        " FROM " & fPar(BoreholeTableName) & ""
            If cboProject.Text = "*" Then sSQL = sSQL & " "
            ' Quotes are doubled for SQL, so a project named O'Hara becomes 'O''Hara'.
            If cboProject.Text <> "*" Then sSQL = sSQL & " WHERE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & Replace(cboProject.Text, "'", "''") & "' "

            If cboBorehole.Text <> "*" And cboBorehole.Text <> "" Then
                ' The keyword depends on whether the project filter was added. With project "*"
                ' and borehole "BH1" the clause starts with WHERE, otherwise it is joined with
                ' AND.
                sSQL = sSQL & If(cboProject.Text = "*", " WHERE ", " AND ") & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " = '" & Replace(cboBorehole.Text, "'", "''") & "' "
            End If
            sSQL = sSQL & " ORDER BY " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," &
                                        fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " "
            Debug.Print(sSQL)

            MyConnection = New MyDBConnection
            Dim Command As Object = MyConnection.Connection.CreateCommand
            Command.CommandText = sSQL
            Dim Reader As Object = Command.ExecuteReader()
            If Reader.HasRows = False Then
                HelpMessage("No boreholes found for these criteria")
                Reader.Close() : Command.dispose()
                Exit Sub
            End If
            Do While Reader.Read()
                sBhName = Reader.Item(1)
                sProject = Reader.Item(0)

                'get the holes from the table name
                If IsPointdepthTable(cboTableName.Text) Then
                    bPoint = True
                    sEleQuery = "SELECT " & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(PointDepthFieldName) & "," & fPar(cboAlpha.Text) & "," & fPar(cboBeta.Text) & " FROM " & fPar(cboTableName.Text) & " WHERE "
                    sEleQuery = sEleQuery & fPar(ProjectFieldName) & " = '" & Replace(sProject, "'", "''") & "' AND " & fPar(BoreholeFieldName) & " = '" & Replace(sBhName, "'", "''") & "';"
                End If

                If IsIntervalTable(cboTableName.Text) Then
                    bPoint = False
                    sEleQuery = "SELECT " & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(cboAlpha.Text) & "," & fPar(cboBeta.Text) & "," & fPar(DepthToFieldName) & " FROM " & fPar(cboTableName.Text) & " WHERE "
                    sEleQuery = sEleQuery & fPar(ProjectFieldName) & " = '" & Replace(sProject, "'", "''") & "' AND " & fPar(BoreholeFieldName) & " = '" & Replace(sBhName, "'", "''") & "';"
                End If

                Debug.Print(sEleQuery)

                ' Row queries use their own connection rather than the one still held by the outer
                ' borehole reader.
                Dim Connection1 As New MyDBConnection
                Dim Command1 As Object = Connection1.Connection.CreateCommand
                Command1.CommandText = sEleQuery
                Dim Reader1 As Object = Command1.ExecuteReader()
                If Reader1.HasRows = False Then
                    Reader1.Close() : Command1.dispose() : Connection1.Dispose()
                    Continue Do
                End If
                HelpMessage("Processing Borehole " & sProject & " : " & sBhName)
                ' The trace is computed once per borehole and reused for every row, because only
                ' the depth changes from row to row.
                Dim StartTrace As Globals.BoreholeTrace = DesurveyBorehole(sProject, sBhName)
                Do While Reader1.Read()
                    ' Column 2 holds the point depth or the from-depth, depending on the table
                    ' type, so one lookup covers both kinds of table.
                    Dim DipDir As Globals.DipDir = GetDesurveyTraceDip(StartTrace, Reader1.Item(2))
                    ' Columns 3 and 4 are the two selected angle fields. They are combined with
                    ' the hole's azimuth and dip at that depth under the chosen conventions.
                    Dim BhDipDir As Globals.DipDir = DipAndDipDirFromAlphaBeta(DipDir.Dipdir, DipDir.Dip, Reader1.Item(3), Reader1.Item(4), rbTopOfCore.Checked, rb180.Checked, rbDownHole.Checked, rbDipNeg.Checked)
                    ' Invariant culture keeps a dot as the decimal separator. A value such as 45.5
                    ' would otherwise become 45,5 under a comma locale and break the SQL.
                    sUpdate = "UPDATE " & fPar(cboTableName.Text) & " SET SurveyDip = " & Convert.ToString(DipDir.Dip, CultureInfo.InvariantCulture) & ",SurveyAzimuth =  " & Convert.ToString(DipDir.Dipdir, CultureInfo.InvariantCulture) & ", " & fPar(cboDip.Text) & " = " & Convert.ToString(BhDipDir.Dip, CultureInfo.InvariantCulture) & ", " & fPar(cboDipDir.Text) & " = " & Convert.ToString(BhDipDir.Dipdir, CultureInfo.InvariantCulture)
                    sUpdate = sUpdate & " WHERE " & fPar(ProjectFieldName) & " = '" & Replace(sProject, "'", "''") & "' AND " & fPar(BoreholeFieldName) & " ='" & Replace(sBhName, "'", "''") & "' "
                    If bPoint = True Then
                        ' The "R" round-trip format gives the exact stored double, so the equality
                        ' match finds the row. Rows sharing the same depth all receive the same
                        ' values.
                        sUpdate = sUpdate & " AND " & fPar(PointDepthFieldName) & " = " & CDbl(Reader1.Item(2)).ToString("R", CultureInfo.InvariantCulture) & ";"
                    Else
                        sUpdate = sUpdate & " AND " & fPar(DepthFromFieldName) & " = " & CDbl(Reader1.Item(2)).ToString("R", CultureInfo.InvariantCulture) & ";"
                    End If

                    ExecuteSQL(sUpdate, True, False, Nothing, Nothing)

                Loop
                Reader1.Close()
                Command1.dispose()
                Connection1.Dispose()

            Loop
            Reader.Close()
            Command.dispose()

            MyConnection.Dispose()
            ' Clearing the reference stops the Finally block from disposing the connection a
            ' second time.
            MyConnection = Nothing
            HelpMessage("Done")

            Dim ReturnValue = MsgBox("Calculation Complete, Close Form?", MsgBoxStyle.YesNo, "Plane Calculation")
            If ReturnValue = MsgBoxResult.Yes Then Me.Close()
        Catch ex As Exception
            Call FormatError(ex, "", False, 0)
        Finally
            ' This disposes the outer connection when an exception leaves the loop early.
            If MyConnection IsNot Nothing Then MyConnection.Dispose()
        End Try
    End Sub

    Private Sub cboProject_TextChanged(sender As Object, e As EventArgs) Handles cboProject.TextChanged
        ' The borehole list follows the project choice and is refilled each time the project text
        ' changes.
        AddBoreholesToCombo(cboBorehole, cboProject.Text, True, CurrentProject)
    End Sub

    Private Sub butCalc_Click(sender As Object, e As EventArgs) Handles butCalc.Click
        ' Val reads the leading numeric part of each box and gives 0 for blank or non-numeric
        ' text, so empty fields calculate with zero angles instead of raising an error.
        Dim BhDipDir As Globals.DipDir = DipAndDipDirFromAlphaBeta(Val(txBhDipDir.Text), Val(txBhDip.Text), Val(txAlpha.Text), Val(txBeta.Text), rbTopOfCore.Checked, rb180.Checked, rbDownHole.Checked, rbDipNeg.Checked)
        ' Results are shown rounded to two decimals, so 12.345 appears as 12.35.
        txPlaneDip.Text = Format(BhDipDir.Dip, "0.00")
        txPlaneDipDir.Text = Format(BhDipDir.Dipdir, "0.00")

    End Sub
End Class
