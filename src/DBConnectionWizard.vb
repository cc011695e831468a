' Runs a tabbed wizard of five pages that lets the user open an existing database definition,
' connect to a data source, create a new Access database or create a demo, and then opens the
' database explorer. WizStep holds the current page. btNext_Click advances it and acts on the page
' being entered, btBack_Click moves it back, and ConfigureForm maps it to a tab and to the Next
' button caption. Clicking a tab directly is blocked by TabControl1_Selecting unless ConfigureForm
' has raised ButtClick just before switching. The connection choices end up in shared globals such
' as CurrentConnectionString, CurrentDBType and CurrentDBDefFile, and are written to a
' per-database .DBdef ini file.
Imports System.ComponentModel

Public Class DBConnectionWizard

    'Wizard. This feels like hack but can't seem to find
    'the elements I need.
    'Wizard steps are as follows:
    'Step 1: Welcome Message
    'Step 2: Select Task 
    'Step 3: Choose database location/connection features
    'Step 4: Configure Options
    'Step 5: Finish / Open Database

    Dim WizStep As Integer = 1
    ''' <summary>
    ''' Gate read by TabControl1_Selecting: set to True just before a tab change made in code so
    ''' that one Selecting event is allowed, then consumed by that handler.
    ''' </summary>
    Dim ButtClick As Boolean = False
    ''' <summary>
    ''' Set when Back lands on page 1; ConfigureForm reads it, sets WizStep to 1 and clears it.
    ''' </summary>
    Dim BackToWelcome As Boolean = False

    ''' <summary>
    ''' Closing raises FormClosed, which puts WizStep back to 1.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()

    End Sub

    Private Sub DBConnectionWizard_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Reset so that a later showing of the same form instance starts on the welcome page.
        WizStep = 1
    End Sub

    Private Sub DBConnectionWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboDSType.Items.Clear()
        cboDSType.Items.Add("MSAccess")
        cboDSType.Items.Add("ODBC")
        cboDSType.Items.Add("SQL Server")
        cboDSType.Items.Add("MySQL")

        WizStep = 1

        Dim object1 As New IniFile(DefaultsFileName)

        'See if wizard is set to be skipped
        If object1.GetString("Wizard", "SkipWelcome", "False") Then
            ' GetString returns text that VB converts to Boolean in the If above, so "True" starts
            ' the wizard on the task page; a value that is not a Boolean string would fail that
            ' conversion.
            WizStep = 2
        End If

        ' Rebuilt on each load; each Append helper sets the font style at the end of the box
        ' before adding its text.
        rtx1.Text = ""
        AppendBoldText("Welcome to VelneBex" + vbCr + vbCr)

        If FullEvaluation Then
            AppendRegularText(CType(EvaluationDays, String) + " Day Full Version Evaluation Licence" + vbCr + vbCr)
        End If
        AppendRegularText("Click Next to select the task you want to perform....")

        ' Selects the tab for the starting WizStep; the Shown handler calls it again after
        ' positioning the form.
        ConfigureForm()

    End Sub

    Private Sub btBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBack.Click
        ButtClick = True

        ' On the welcome page Back acts as Close; ConfigureForm below still runs afterwards.
        If WizStep = 1 Then
            Me.Close()
        Else
            WizStep = WizStep - 1

            ' The flag is consumed by ConfigureForm, which forces WizStep to 1 and clears it.
            If WizStep = 1 Then
                BackToWelcome = True
            End If
        End If

        ConfigureForm()
    End Sub

    Private Sub ConfigureForm()
        ' Must be True before SelectedTab is assigned, otherwise TabControl1_Selecting cancels the
        ' change and the old tab stays visible.
        ButtClick = True
        Dim object1 As New IniFile(DefaultsFileName)

        'Try to prevent cycling thourgh wizard by setting the next button back to one
        'Fairly hack but when we move forward to the next it provces the wizstep fast
        'can't handle here. 
        If BackToWelcome Then
            WizStep = 1
            BackToWelcome = False
        End If

        ' Only the exact text "True" ticks the box. Setting Checked raises CheckedChanged, whose
        ' handler writes the same value back to the defaults file.
        If object1.GetString("Wizard", "SkipWelcome", "False") = "True" Then
            chkSkip.Checked = True
        Else
            chkSkip.Checked = False
        End If


        Select Case WizStep
            Case 1
                TabControl1.SelectedTab = tabWelcome
                btNext.Text = "Next"
            Case 2
                TabControl1.SelectedTab = tabTask
                ' Entering the task page saves the skip choice made on the welcome page.
                object1.WriteString("Wizard", "SkipWelcome", chkSkip.Checked.ToString)
                btNext.Text = "Next"
            Case 3
                TabControl1.SelectedTab = TabDataSource
                btNext.Text = "Next"
            Case 4
                TabControl1.SelectedTab = tabConfiguration
                btNext.Text = "Next"
            Case 5
                TabControl1.SelectedTab = tabDone
                ' Last page; the next click reaches Case 6 in btNext_Click, which finishes and
                ' opens the database.
                btNext.Text = "Finish"
        End Select
        ' If the target tab was already selected, no Selecting event fires to consume the flag, so
        ' it is cleared here.
        ButtClick = False

    End Sub

    Private Sub cboDSType_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDSType.Leave
    End Sub

    Private Sub cboDSType_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDSType.Validated
    End Sub

    Private Sub cboDSType_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboDSType.Validating

    End Sub

    ''' <summary>
    ''' Returns the chosen .mdb path, or "" if the dialog is cancelled; callers treat "" as an
    ''' abort. FileName "*.mdb" pre-fills the name box.
    ''' </summary>
    Private Function GetAccessPath() As String
        Dim str As String = ""

        With OpenFileDialog1
            .DefaultExt = ".mdb"
            .FileName = "*.mdb"
            .Title = "Select MS Access .mdb file"
            If .ShowDialog() = DialogResult.OK Then
                str = .FileName
            End If
        End With

        Return str

    End Function

    ''' <summary>
    ''' Same as GetAccessPath but with the save dialog, so the file may not exist yet; the caller
    ''' creates it with CreateEmptyMDB.
    ''' </summary>
    Private Function SaveAccessPath() As String
        Dim str As String = ""

        With SaveFileDialog1
            .DefaultExt = ".mdb"
            .FileName = "*.mdb"
            .Title = "Select MS Access .mdb file"
            If .ShowDialog() = DialogResult.OK Then
                str = .FileName
            End If
        End With

        Return str

    End Function

    Private Sub cboDSType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDSType.SelectedIndexChanged
        Dim blnValidConnection As Boolean = False
        Dim strDatabaseFilePath As String = ""
        Dim strSystemDBPath As String = ""

        ' Credentials are reset to Admin with an empty password on every selection, and the Access
        ' string below embeds them.
        LoginForm1.UID = "Admin"
        LoginForm1.PWD = ""

        ' Set before any dialog, so it keeps the new selection even when the Access file dialog is
        ' cancelled.
        CurrentDBType = cboDSType.Text

        Select Case CurrentDBType
            Case "MSAccess"
                strDatabaseFilePath = GetAccessPath()
                ' A cancelled file dialog leaves the previous connection string and lbldsn
                ' unchanged and shows no message.
                If strDatabaseFilePath = "" Then Exit Sub
                CurrentDBPath = strDatabaseFilePath
                ' For C:\d\x.mdb this gives "Driver={Microsoft Access Driver
                ' (*.mdb)};Dbq=C:\d\x.mdb;SystemDB=;Uid=Admin;Pwd=;", because strSystemDBPath
                ' stays empty.
                CurrentConnectionString = "Driver={Microsoft Access Driver (*.mdb)};" _
                    & "Dbq=" & strDatabaseFilePath & ";" _
                    & "SystemDB=" & strSystemDBPath & ";" _
                    & "Uid=" & LoginForm1.UID & ";" _
                    & "Pwd=" & LoginForm1.PWD & ";"

                LoginForm1.Close()

                blnValidConnection = TestODBCConnection(CurrentConnectionString)
                ' Proposes the file name without folder or extension as the definition name, for
                ' example "x" for C:\d\x.mdb.
                tbDBDEFName.Text = ReturnFilenameNoFoldersOrExt(CurrentDBPath)

            Case "ODBC"
                ' ODBC, SQL Server and MySQL follow the same pattern: a modal login form supplies
                ' ConnectionString, the form is closed, and the type's own tester checks it.
                frmODBCLogon.ShowDialog()
                CurrentConnectionString = frmODBCLogon.ConnectionString
                frmODBCLogon.Close()

                blnValidConnection = TestODBCConnection(CurrentConnectionString)

            Case "SQL Server"
                frmLoginSQLServer.ShowDialog()
                CurrentConnectionString = frmLoginSQLServer.ConnectionString
                frmLoginSQLServer.Close()
                blnValidConnection = TestSQLServerConnection(CurrentConnectionString)

            Case "MySQL"
                frmLoginMySQL.ShowDialog()
                CurrentConnectionString = frmLoginMySQL.ConnectionString
                frmLoginMySQL.Close()
                blnValidConnection = TestMySQLConnection(CurrentConnectionString)
                If blnValidConnection Then
                    HelpMessage("MySQL Native Connection Succeeded")
                End If
        End Select

        ' Step 4 of btNext_Click treats any difference between this label text and
        ' CurrentConnectionString as a user edit.
        lbldsn.Text = CurrentConnectionString

        If blnValidConnection Then
            MsgBox("Connection to database succeeded")
        Else
            MsgBox("Connection to database failed")
        End If

    End Sub

    Private Sub btNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNext.Click
        ButtClick = False

        'Skip to next WizStep
        WizStep = WizStep + 1
        ' WizStep is advanced first, so each Case handles the page being entered: 3 checks the
        ' task page, 4 the data source page, 5 the configuration page, and 6 is Finish. A failed
        ' check sets WizStep back and exits before ConfigureForm, so the visible tab does not
        ' change.
        Try
            Select Case WizStep
                ' WizStep is at least 1 before the increment, so this branch is not reached from
                ' here.
                Case 1 'Never Happens
                    'Return to Welcome. Maybe skip to next when skip welcome is active
                    Dim object1 As New IniFile(DefaultsFileName)
                    object1.WriteString("Wizard", "SkipWelcome", chkSkip.Checked.ToString)

                Case 2
                Case 3 'Select Data Source
                    ' At least one task option must be chosen; otherwise the user stays on page 2.
                    If (Not rbNewDatabase.Checked And Not rbNewConnection.Checked And Not rbConnect.Checked And Not rbEmpty.Checked And Not rbDemo.Checked) Then
                        MsgBox("No action selected!", MsgBoxStyle.Critical, "Select Action")
                        WizStep = 2
                        DefaultCursor1()
                        Exit Sub
                    End If

                    If rbDemo.Checked Then
                        Dim Response As Object
                        'Set CurrentDBDefFile etc

                        CurrentDBDefName = "Demo Database"

                        Response = MsgBox("VelneBex will now create a demo database on your computer. This process may take a few minutes", MsgBoxStyle.OkCancel, "Create Demo Database")

                        ' Cancel keeps the user on the task page without creating anything.
                        If Response = MsgBoxResult.Cancel Then
                            WizStep = 2
                            DefaultCursor1()
                            Exit Sub
                        Else
                            CheckAndCreateDemoDB()

                            ' The demo definition is looked up in VGFileFolder by name, for
                            ' example VGFileFolder + "\Demo Database.DBdef".
                            CurrentDBDefFile = VGFileFolder + "\" + CurrentDBDefName + ".DBdef"
                            LoadGlobals(CurrentDBDefFile)
                            HelpMessage("Opening Database : " & CurrentDBDefName)
                            HelpMessage("Database Type : " & CurrentDBType)
                            If CurrentDBType = "MSAccess" Then
                                HelpMessage("Database Path : " & CurrentDBPath)
                            End If

                            ' Reset before closing. Code after Close still runs, including
                            ' ConfigureForm and DefaultCursor1 at the end of the Try.
                            WizStep = 1
                            Me.Close()
                            ' Uses the form's default instance, shown as a left-docked child of
                            ' the main MDI form.
                            Dim frmdb As DatabaseExplorer = DatabaseExplorer

                            frmdb.MdiParent = frmVelneBex
                            frmdb.Dock = DockStyle.Left
                            frmdb.Show()
                        End If


                    End If

                    If rbConnect.Checked Then
                        ' Places the selection dialog to the right of the wizard. The wizard
                        ' closes once that modal dialog returns, whatever the result.
                        frmSelectDatabase.Left = Me.Left + Me.Width
                        frmSelectDatabase.Top = Me.Top
                        frmSelectDatabase.ShowDialog()
                        WizStep = 1
                        Me.Close()
                    End If

                    ' No action here; the user continues to page 3 and builds the connection
                    ' through cboDSType.
                    If rbNewConnection.Checked Then
                    End If

                    If rbNewDatabase.Checked Then
                        ' Cancelling the save dialog returns to the task page before any file is
                        ' created.
                        Dim strCurrentDBPath As String = SaveAccessPath()
                        If strCurrentDBPath = "" Then
                            WizStep = 2
                            DefaultCursor1()
                            Exit Sub
                        End If

                        CreateEmptyMDB(strCurrentDBPath)

                        ' The default answer is the file name without folder or extension, and the
                        ' user may change it.
                        CurrentDBDefName = InputBox("Enter Database Settings File Name (Can differ from database file name",
                                                "Database Settings File Name",
                                                ReturnFilenameNoFoldersOrExt(strCurrentDBPath))



                        'We need to set and write a globals (DBDEF) 
                        CurrentDBDefFile = VGFileFolder + "\" + CurrentDBDefName + ".DBdef"

                        ' LoadGlobals is called before the connection globals are assigned and
                        ' before the definition file below is written.
                        LoadGlobals(CurrentDBDefFile)
                        CurrentConnectionString = "Driver={Microsoft Access Driver (*.mdb)};Dbq=" & strCurrentDBPath & ";Uid=Admin;Pwd=;"
                        CurrentDBType = "MSAccess"
                        CurrentDBPath = strCurrentDBPath
                        Dim iniFile1 As New IniFile(CurrentDBDefFile)
                        iniFile1.WriteString("Name", "Name", CurrentDBDefName)
                        iniFile1.WriteString("Database", "Type", CurrentDBType)
                        iniFile1.WriteString("Database", "ConnectionString", CurrentConnectionString)
                        iniFile1.WriteString("Database", "Path", CurrentDBPath)
                        ' Jumps over the data source page: WizStep becomes 4, so ConfigureForm
                        ' shows the configuration tab, because the Access connection was already
                        ' built here.
                        WizStep = 4
                    End If

                    ' No action here; an empty definition continues to the data source page like a
                    ' new connection.
                    If rbEmpty.Checked Then
                    End If

                Case 4 'Database Connections Etc
                    'If selecting a connection just skip this step.
                    If rbConnect.Checked Then
                        DefaultCursor1()
                        Exit Sub
                    End If

                    'Name the database settings file.
                    If rbNewConnection.Checked Or rbEmpty.Checked Then
                        ' A definition name is required; for an empty text box Len returns 0.
                        If Len(tbDBDEFName.Text) < 1 Then
                            MsgBox("Enter a database settings filename", MsgBoxStyle.Critical)
                            WizStep = 3
                            DefaultCursor1()
                            Exit Sub
                        End If

                        'Warn user they have edit the connection string
                        If CurrentConnectionString <> lbldsn.Text Then
                            ' lbldsn was filled in cboDSType_SelectedIndexChanged. If its text now
                            ' differs, the user chooses here, and No keeps the original string.
                            Dim response As Object
                            response = MsgBox("You have edited the connection string, would you like to use the modified connection string?", MsgBoxStyle.YesNo)

                            If response = MsgBoxResult.Yes Then
                                CurrentConnectionString = lbldsn.Text
                            End If

                        End If

                        CurrentDBDefName = tbDBDEFName.Text
                        ' For example, a name of "Mine" gives VGFileFolder + "\Mine.DBdef".
                        CurrentDBDefFile = VGFileFolder + "\" + tbDBDEFName.Text + ".DBdef"
                        CurrentDBType = cboDSType.Text

                        'Create the new database defintiion file if it does not exist. 
                        Dim iniFile1 As New IniFile(CurrentDBDefFile)
                        ' Path is only set by the Access branch of cboDSType_SelectedIndexChanged,
                        ' so for other types it holds whatever CurrentDBPath already contained.
                        iniFile1.WriteString("Name", "Name", CurrentDBDefName)
                        iniFile1.WriteString("Database", "Type", cboDSType.Text)
                        iniFile1.WriteString("Database", "ConnectionString", CurrentConnectionString)
                        iniFile1.WriteString("Database", "Path", CurrentDBPath)
                        iniFile1.WriteString("Database", "Database", CurrentDatabase)

                        If rbNewConnection.Checked Then
                            ' OKClicked decides between opening the database now and going back to
                            ' the data source page.
                            frmDBOptions.ShowDialog()

                            If frmDBOptions.OKClicked Then
                                WaitCursor()
                                'Now we open the new database
                                CurrentDBDefFile = VGFileFolder + "\" + CurrentDBDefName + ".DBdef"
                                LoadGlobals(CurrentDBDefFile)

                                HelpMessage("Opening Database : " & CurrentDBDefName)
                                HelpMessage("Database Type : " & CurrentDBType)
                                If CurrentDBType = "MSAccess" Then
                                    HelpMessage("Database Path : " & CurrentDBPath)
                                End If
                                Me.Close()
                                Dim frmdb As DatabaseExplorer = DatabaseExplorer

                                frmdb.MdiParent = frmVelneBex
                                frmdb.Dock = DockStyle.Left
                                frmdb.Show()
                            Else
                                WizStep = 3
                                DefaultCursor1()
                                Exit Sub
                            End If

                        End If
                    End If

                    ' The definition file for a new database was already written in Case 3.
                    If rbNewDatabase.Checked Then
                        'We do not open it yet....
                    End If

                Case 5
                    ' Entering the Done page: the structure choices from the configuration page
                    ' are copied into globals used when the new database is built.
                    If rbNewDatabase.Checked Or rbEmpty.Checked Then
                        'We are just about to create anew database
                        NewDB = True
                        NewDBBasicStructure = chkRequired.Checked
                        NewDBGenericStructure = chkDefault.Checked
                        NewDBCoalWash = chkCoalWash.Checked
                        NewDBLoggingCodes = chkLoggingCodes.Checked

                        ' Choosing coal wash also records CoalDataSet=True in the current
                        ' definition file.
                        If NewDBCoalWash Then
                            WashDataSet = True
                            Dim iniFile1 As New IniFile(CurrentDBDefFile)
                            iniFile1.WriteString("Database", "CoalDataSet", WashDataSet.ToString)
                        End If

                    End If

                Case 6
                    'Finish - Open the database
                    If frmDBOptions.OKClicked Then
                        'Nothing required but saving options....
                    End If
                    ' Reset so that a reopened wizard starts on page 1; ConfigureForm after the
                    ' Select also uses this value.
                    WizStep = 1

                    Dim frmdb As DatabaseExplorer = DatabaseExplorer
                    frmdb.MdiParent = frmVelneBex
                    frmdb.Dock = DockStyle.Left
                    frmdb.Show()

                    'Save database name for open next time
                    Dim iniFile2 As New IniFile(DefaultsFileName)
                    ' LastOpened stores the definition name, not a file path.
                    iniFile2.WriteString("Database", "LastOpened", CurrentDBDefName)

                    Me.Close()

            End Select

            ConfigureForm()
            DefaultCursor1()
        Catch ex As Exception
            ' Any exception is reported through FormatError, and WizStep keeps its advanced value.
            FormatError(ex, "", False, 0)
        End Try
    End Sub

    Private Sub gbSelectDSN_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbSelectDSN.Enter

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the link through Process.Start, which hands the address to the system's default
        ' handler.
        System.Diagnostics.Process.Start("http://www.geodata-software.example")

    End Sub

    ''' <summary>
    ''' Moves the caret to the end with an empty selection so that SelectionFont applies to the
    ''' appended text. The new Font keeps the current family and size but only the given style.
    ''' </summary>
    Sub AppendRegularText(ByVal text As String)
        With rtx1
            .Select(.TextLength, 0)
            .SelectionFont = New System.Drawing.Font(.SelectionFont, FontStyle.Regular)
            .AppendText(text)
        End With
    End Sub
    ''' <summary>
    ''' Same as AppendRegularText but bold; the caller on load uses it for the heading.
    ''' </summary>
    Sub AppendBoldText(ByVal text As String)
        With rtx1
            .Select(.TextLength, 0)
            .SelectionFont = New System.Drawing.Font(.SelectionFont, FontStyle.Bold)
            .AppendText(text)
        End With
    End Sub

    ''' <summary>
    ''' Same pattern with underline only.
    ''' </summary>
    Sub AppendUnderlineText(ByVal text As String)
        With rtx1
            .Select(.TextLength, 0)
            .SelectionFont = New System.Drawing.Font(.SelectionFont, FontStyle.Underline)
            .AppendText(text)
        End With
    End Sub
    ''' <summary>
    ''' Same pattern with italic only.
    ''' </summary>
    Sub AppendItaliclineText(ByVal text As String)
        With rtx1
            .Select(.TextLength, 0)
            .SelectionFont = New System.Drawing.Font(.SelectionFont, FontStyle.Italic)
            .AppendText(text)
        End With
    End Sub
    Sub AppendBoldUnderlineText(ByVal text As String)
        With rtx1
            .Select(.TextLength, 0)
            ' The style flags are combined with Or, so the text is both bold and underlined.
            .SelectionFont = New System.Drawing.Font(.SelectionFont, FontStyle.Bold Or FontStyle.Underline)
            .AppendText(text)
        End With
    End Sub

    Private Sub chkSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSkip.Click

    End Sub


    ''' <summary>
    ''' Lets a tab change through only once per ButtClick, clearing the flag so that a later click
    ''' on a tab by the user is cancelled.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        If ButtClick Then
            ButtClick = False
            Exit Sub
        Else
            e.Cancel = True 'Prevent tab switching other than by clicking back/next
        End If
    End Sub

    ''' <summary>
    ''' Opens the options dialog modally at any time from its button.
    ''' </summary>
    Private Sub butOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOptions.Click
        frmDBOptions.ShowDialog()
    End Sub

    Private Sub DBConnectionWizard_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Fixed screen position; ConfigureForm runs again once the form is visible.
        Me.Top = 100
        Me.Left = 100
        ConfigureForm()
    End Sub

    ''' <summary>
    ''' Carries no Handles clause, unlike butOptions_Click, which opens the same dialog.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        frmDBOptions.ShowDialog()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Places the licence request form to the right of the wizard, kept on top and shown
        ' modelessly.
        frmLicenceRequest.Left = Me.Left + Me.Width
        frmLicenceRequest.Top = Me.Top
        frmLicenceRequest.TopMost = True

        frmLicenceRequest.Show()

    End Sub

    ''' <summary>
    ''' Both events save the checkbox state to the defaults file. This also fires when ConfigureForm
    ''' sets Checked from that same file.
    ''' </summary>
    Private Sub chkSkip_MouseCaptureChanged(sender As Object, e As EventArgs) Handles chkSkip.MouseCaptureChanged, chkSkip.CheckedChanged
        Dim object1 As New IniFile(DefaultsFileName)
        object1.WriteString("Wizard", "SkipWelcome", chkSkip.Checked.ToString)

    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Opens the getting-started page in the default handler.
        System.Diagnostics.Process.Start("http://www.geodata-software.example/wp/getting-started/")

    End Sub

    Private Sub LinkLabel1_Click(sender As Object, e As EventArgs) Handles LinkLabel1.Click

    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Opens the documentation site in the default handler.
        System.Diagnostics.Process.Start("http://docs.geodata-software.example/")

    End Sub
End Class
