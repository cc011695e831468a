Imports System.IO

Public Class DatabaseSessionTests
    Implements IDisposable

    ''' <summary>Closes the windows a test opened, while the display is still there.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Reverse closes the most recently opened windows before the ones that opened them. ToList
        ' takes a snapshot, because each Close removes a window from OpenForms while the loop is
        ' still running.
        For Each Window In Application.OpenForms.Cast(Of Form).Reverse.ToList
            Window.Close()
        Next
    End Sub

    ''' <summary>Takes the wizard from its start to the Data Source tab with the given task chosen.</summary>
    Private Shared Sub WizardToDataSource(ByVal Task As RadioButton)
        Forms.frmVelneBex.ConnectionWizardToolStripMenuItem.PerformClick()
        Task.Checked = True
        ' At most three Next clicks, and the loop stops as soon as Data Source is the selected
        ' tab. The helper therefore works whether the chosen task reaches that tab after one page
        ' or after more. If the tab is not reached after three clicks, the caller simply goes on
        ' from whatever tab is shown.
        For i = 1 To 3
            If Forms.DBConnectionWizard.TabControl1.SelectedTab Is Forms.DBConnectionWizard.TabDataSource Then Exit For
            Forms.DBConnectionWizard.btNext.PerformClick()
        Next
    End Sub

    ''' <summary>Logs in on frmLoginMySQL to the test database with Password and confirms frmDBOptions.</summary>
    Private Shared Function LogIn(Optional ByVal Password As String = "velnebex") As Action(Of Form)
        ' The returned handler is called for each window shown during an Answering call. Windows
        ' of any other type are ignored, so the same handler can be combined with others, as the
        ' ODBC test does.
        Return Sub(Window)
                   If TypeOf Window Is frmLoginMySQL Then
                       With DirectCast(Window, frmLoginMySQL)
                           .txServer.Text = "localhost"
                           .txDatabase.Text = "vbt_session"
                           .txUserName.Text = "velnebex"
                           .txPassword.Text = Password
                           ' OK is clicked only after all four fields are filled, so the login
                           ' sees the full set of values when the button is pressed.
                           .OK.PerformClick()
                       End With
                   ElseIf TypeOf Window Is frmDBOptions Then
                       ' frmDBOptions is accepted with its defaults. Later tests read
                       ' BoreholeTable "collar" from the .DBdef after this step.
                       DirectCast(Window, frmDBOptions).btOK.PerformClick()
                   End If
               End Sub
    End Function

    ''' <summary>MySQL: a new connection to an existing database writes the .DBdef and opens the explorer.</summary>
    <Fact>
    Public Sub WizardNewMySQLConnectionWritesTheSettingsFileAndOpensTheExplorer()
        ' The generic structure is first created in vbt_session, so the wizard connects to a
        ' database that already has tables. That explorer is then closed, so the one asserted on
        ' below is opened by the wizard.
        OpenNewGenericDatabase()
        Forms.DatabaseExplorer.Close()
        ' Deleting the file first means any .DBdef read below was written by this run, not left
        ' over from an earlier test.
        File.Delete(VGFileFolder & "\vbt_wizard.DBdef")
        Dim Messages = Answering(Sub()
                                     WizardToDataSource(Forms.DBConnectionWizard.rbNewConnection)
                                     Forms.DBConnectionWizard.cboDSType.Text = "MySQL"
                                     Forms.DBConnectionWizard.tbDBDEFName.Text = "vbt_wizard"
                                     Forms.DBConnectionWizard.btNext.PerformClick()
                                     ' DoEvents lets pending window messages run, so the explorer
                                     ' has finished showing before the asserts check it.
                                     Application.DoEvents()
                                 End Sub, LogIn())
        Dim DBdef As New IniFile(VGFileFolder & "\vbt_wizard.DBdef")
        ' Each message is cut after its first colon and trimmed. "VelneBex: Connection to database
        ' succeeded" becomes "Connection to database succeeded". A message with no colon gives
        ' IndexOf = -1, so Substring(0) keeps it whole, as with "MySQL Login".
        Assert.Equal({"MySQL Login", "Connection to database succeeded", "Database Options"}, Messages.Select(Function(M) M.Substring(M.IndexOf(":") + 1).Trim))
        Assert.Equal("MySQL", DBdef.GetString("Database", "Type", ""))
        Assert.Contains("database=vbt_session", DBdef.GetString("Database", "ConnectionString", ""))
        Assert.Equal("collar", DBdef.GetString("Database", "BoreholeTable", ""))
        Assert.True(Forms.DatabaseExplorer.Visible)
        ' The root node is named after the settings file (vbt_wizard), not after the database
        ' (vbt_session).
        Assert.Equal("vbt_wizard", Forms.DatabaseExplorer.TreeView.Nodes(0).Text)
    End Sub

    ''' <summary>An empty settings-file name gives its message and keeps the wizard on the Data Source tab.</summary>
    <Fact>
    Public Sub WizardAsksForASettingsFileName()
        OpenTestDatabase("vbt_session")
        Dim Messages = Answering(Sub()
                                     WizardToDataSource(Forms.DBConnectionWizard.rbNewConnection)
                                     Forms.DBConnectionWizard.cboDSType.Text = "MySQL"
                                     Forms.DBConnectionWizard.tbDBDEFName.Text = ""
                                     Forms.DBConnectionWizard.btNext.PerformClick()
                                 End Sub, LogIn())
        ' EndsWith accepts the message whatever title prefix comes before the text.
        Assert.Contains(Messages, Function(M) M.EndsWith("Enter a database settings filename"))
        Assert.Same(Forms.DBConnectionWizard.TabDataSource, Forms.DBConnectionWizard.TabControl1.SelectedTab)
        ' The wizard stays open on Data Source after the refusal, so the test closes it itself.
        Forms.DBConnectionWizard.Close()
    End Sub

    ''' <summary>A wrong password gives the failed-connection message.</summary>
    <Fact>
    Public Sub WizardReportsAWrongPassword()
        OpenTestDatabase("vbt_session")
        Dim Messages = Answering(Sub()
                                     WizardToDataSource(Forms.DBConnectionWizard.rbNewConnection)
                                     Forms.DBConnectionWizard.cboDSType.Text = "MySQL"
                                 End Sub, LogIn("wrong"))
        Assert.Contains(Messages, Function(M) M.EndsWith("Connection to database failed"))
        Forms.DBConnectionWizard.Close()
    End Sub
    ''' <summary>Opens an empty test database in the explorer as a new database with the generic structure.</summary>
    Private Shared Function OpenNewGenericDatabase() As List(Of String)
        OpenTestDatabase("vbt_session")
        ' Both globals are set before Show, so the explorer's Load sees a new database with the
        ' generic structure.
        NewDB = True
        NewDBGenericStructure = True
        Return Answering(Sub()
                             ' MdiParent must be set before Show, so the explorer opens as a child
                             ' of the main window.
                             Forms.DatabaseExplorer.MdiParent = Forms.frmVelneBex
                             Forms.DatabaseExplorer.Show()
                             Application.DoEvents()
                         End Sub)
    End Function

    ''' <summary>The explorer's Load on a new database creates the chosen structure and the tree shows it.</summary>
    <Fact>
    Public Sub ExplorerLoadCreatesTheChosenStructureInANewDatabase()
        Dim Messages = OpenNewGenericDatabase()
        ' GROUP_CONCAT returns one comma-separated string, split below. LOWER makes the check
        ' independent of the case the server stores names in. The empty first argument to Run is
        ' kept as in the other schema queries.
        Dim Tables As String = Run("", "SELECT GROUP_CONCAT(LOWER(TABLE_NAME)) FROM information_schema.TABLES WHERE TABLE_SCHEMA='vbt_session'")
        Dim TreeTables = Forms.DatabaseExplorer.TreeView.Nodes(0).Nodes("Tables").Nodes.Cast(Of TreeNode).Select(Function(N) N.Text).ToList
        Assert.Empty(Messages)
        For Each Table In {"collar", "survey", "geology", "stratigraphy", "samples", "assayresults", "standards"}
            Assert.Contains(Table, Tables.Split(","c))
        Next
        ' The tree shows the mixed-case names, such as Geology, unlike the lower-cased list from
        ' the query.
        Assert.Contains("Geology", TreeTables)
        Assert.Contains("AssayResults", TreeTables)
        ' A survey table named in the settings gets the survey fields itself.
        Dim DBdef As New IniFile(CurrentDBDefFile)
        ' Order matters here. The name is written, LoadGlobals reads it back, and only then does
        ' CreateSurveyTable run, using DownholeSurvey.
        DBdef.WriteString("Database", "SurveyTable", "DownholeSurvey")
        LoadGlobals(CurrentDBDefFile)
        Answering(Sub() CreateSurveyTable())
        ' The expected value is 1L because Run returns COUNT(*) as a Long.
        Assert.Equal(1L, Run("", "SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA='vbt_session' AND TABLE_NAME='DownholeSurvey' AND COLUMN_NAME='azimuth'"))
    End Sub

    ''' <summary>Through the wizard: "Configure an empty database" with Coal wash and Logging codes creates the wash tables and the codes.</summary>
    <Fact>
    Public Sub WizardConfiguresAnEmptyDatabaseWithCoalWashAndLoggingCodes()
        OpenTestDatabase("vbt_session")
        Dim Messages = Answering(Sub()
                                     WizardToDataSource(Forms.DBConnectionWizard.rbEmpty)
                                     Forms.DBConnectionWizard.cboDSType.Text = "MySQL"
                                     Forms.DBConnectionWizard.tbDBDEFName.Text = "vbt_session"
                                     ' The first Next leaves Data Source. The two checkboxes are
                                     ' then ticked on the following page, and two more Next clicks
                                     ' finish the wizard.
                                     Forms.DBConnectionWizard.btNext.PerformClick()
                                     Forms.DBConnectionWizard.chkCoalWash.Checked = True
                                     Forms.DBConnectionWizard.chkLoggingCodes.Checked = True
                                     Forms.DBConnectionWizard.btNext.PerformClick()
                                     Forms.DBConnectionWizard.btNext.PerformClick()
                                     Application.DoEvents()
                                 End Sub, LogIn())
        ' Unlike the new-connection path, no Database Options window is expected here, and the
        ' messages are compared whole, without cutting at the colon.
        Assert.Equal({"MySQL Login", "VelneBex: Connection to database succeeded"}, Messages)
        Assert.True(Forms.DatabaseExplorer.Visible)
        Assert.Equal("True", New IniFile(CurrentDBDefFile).GetString("Database", "CoalDataSet", ""))
        Assert.Equal(2L, Run("vbt_session", "SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA='vbt_session' AND TABLE_NAME IN ('ProximateAnalysis','DefaultProximateAnalysis')"))
        ' The comparison is > 0 rather than an exact count, so the test holds for any number of
        ' codes written.
        Assert.True(Run("vbt_session", "SELECT COUNT(*) FROM LoggingCodes") > 0)
    End Sub

    ''' <summary>Shows frmSelectDatabase afresh from the main window's menu.</summary>
    Private Shared Function SelectDatabase() As frmSelectDatabase
        ' Button3 on the current instance is clicked before the menu item. The function then
        ' returns whatever Forms.frmSelectDatabase holds after both steps.
        Forms.frmSelectDatabase.Button3.PerformClick()
        Forms.frmVelneBex.SelectDatabaseToolStripMenuItem.PerformClick()
        Return Forms.frmSelectDatabase
    End Function

    ''' <summary>Clicks the button with the given text on a message box.</summary>
    Private Shared Sub Click(ByVal Window As Form, ByVal Text As String)
        For Each Button In Window.Controls.OfType(Of Button)()
            ' Ampersands mark access keys in button text, so "&Yes" matches "Yes". Every button
            ' with matching text is clicked, not only the first one.
            If Button.Text.Replace("&", "") = Text Then Button.PerformClick()
        Next
    End Sub

    ''' <summary>Open from the list opens the explorer on it, and the list selects it next time.</summary>
    <Fact>
    Public Sub OpenFromTheListOpensTheExplorerAndIsSelectedNextTime()
        OpenNewGenericDatabase()
        Forms.DatabaseExplorer.Close()
        Dim List = SelectDatabase()
        Dim Messages = Answering(Sub()
                                     ' First throws if no item is named vbt_session, which fails
                                     ' the test at this point.
                                     List.lvDatabases.Items.Cast(Of ListViewItem).First(Function(I) I.Text = "vbt_session").Selected = True
                                     List.btnOpen.PerformClick()
                                     Application.DoEvents()
                                 End Sub)
        Assert.Empty(Messages)
        Assert.True(Forms.DatabaseExplorer.Visible)
        Assert.Equal("vbt_session", Forms.DatabaseExplorer.TreeView.Nodes(0).Text)
        ' The opened database is recorded as LastOpened in the defaults file, not in its own
        ' .DBdef.
        Assert.Equal("vbt_session", New IniFile(DefaultsFileName).GetString("Database", "LastOpened", ""))
        ' A second SelectDatabase call gives a newly shown list, which must already have
        ' vbt_session selected.
        Assert.Equal("vbt_session", SelectDatabase().lvDatabases.SelectedItems(0).Text)
    End Sub

    ''' <summary>The wizard's "Connect ... using a stored connection" opens the list, and opening from it opens the explorer.</summary>
    <Fact>
    Public Sub WizardStoredConnectionOpensTheChosenDatabase()
        OpenNewGenericDatabase()
        Forms.DatabaseExplorer.Close()
        ' The list is closed first, so the one the handler answers is shown by the wizard's
        ' stored-connection path.
        Forms.frmSelectDatabase.Close()
        Answering(Sub()
                      Forms.frmVelneBex.ConnectionWizardToolStripMenuItem.PerformClick()
                      Forms.DBConnectionWizard.rbConnect.Checked = True
                      ' Two Next clicks take the rbConnect task through to the point where the
                      ' list appears. The handler then selects vbt_session and opens it.
                      Forms.DBConnectionWizard.btNext.PerformClick()
                      Forms.DBConnectionWizard.btNext.PerformClick()
                  End Sub, Sub(Window)
                               If TypeOf Window Is frmSelectDatabase Then
                                   With DirectCast(Window, frmSelectDatabase)
                                       .lvDatabases.Items.Cast(Of ListViewItem).First(Function(I) I.Text = "vbt_session").Selected = True
                                       .btnOpen.PerformClick()
                                   End With
                               End If
                           End Sub)
        Assert.True(Forms.DatabaseExplorer.Visible)
        Assert.Equal("vbt_session", Forms.DatabaseExplorer.TreeView.Nodes(0).Text)
    End Sub

    ''' <summary>Remove From List deletes the settings file once the user says Yes.</summary>
    <Fact>
    Public Sub RemoveFromListDeletesTheSettingsFile()
        OpenTestDatabase("vbt_session")
        Dim List = SelectDatabase()
        Dim Messages = Answering(Sub()
                                     List.lvDatabases.Items.Cast(Of ListViewItem).First(Function(I) I.Text = "vbt_session").Selected = True
                                     List.CutToolStripMenuItem.PerformClick()
                                 End Sub, Sub(Window) Click(Window, "Yes"))
        Assert.Equal(1, Messages.Count)
        Assert.False(File.Exists(CurrentDBDefFile))
        Assert.DoesNotContain("vbt_session", List.lvDatabases.Items.Cast(Of ListViewItem).Select(Function(I) I.Text))
    End Sub

    ''' <summary>Sort Descending and Ascending order the list.</summary>
    <Fact>
    Public Sub SortOrdersTheList()
        OpenTestDatabase("vbt_session")
        ' An extra empty .DBdef makes sure the list has at least two names to order.
        File.WriteAllText(VGFileFolder & "\vbt_a.DBdef", "")
        Dim List = SelectDatabase()
        ' Names reads the list again on each call, so it reflects the order after each menu click.
        Dim Names = Function() List.lvDatabases.Items.Cast(Of ListViewItem).Select(Function(I) I.Text).ToList
        List.DescendingToolStripMenuItem.PerformClick()
        ' A sorted copy of the current names is compared with the names themselves. They are equal
        ' only if the list is already in descending order under the current culture.
        Assert.Equal(Names().OrderByDescending(Function(N) N, StringComparer.CurrentCulture), Names())
        List.AscendingToolStripMenuItem.PerformClick()
        Assert.Equal(Names().OrderBy(Function(N) N, StringComparer.CurrentCulture), Names())
        ' The extra file is removed only if both asserts pass.
        File.Delete(VGFileFolder & "\vbt_a.DBdef")
    End Sub

    ''' <summary>Tools > Options saves to the .DBdef, and LoadGlobals reads it back.</summary>
    <Fact>
    Public Sub OptionsSaveToTheSettingsFile()
        OpenNewGenericDatabase()
        Answering(Sub() Forms.DatabaseExplorer.OptionsToolStripMenuItem1.PerformClick(),
                  Sub(Window)
                      If TypeOf Window Is frmDBOptions Then
                          DirectCast(Window, frmDBOptions).chkQueries.Checked = True
                          DirectCast(Window, frmDBOptions).btOK.PerformClick()
                      End If
                  End Sub)
        Assert.Equal("True", New IniFile(CurrentDBDefFile).GetString("Database", "UseQueries", ""))
        Assert.Equal("collar", New IniFile(CurrentDBDefFile).GetString("Database", "BoreholeTable", ""))
        ' UseQueries is reset to False before LoadGlobals, so the True asserted next can only come
        ' from the file, not from the dialog.
        UseQueries = False
        LoadGlobals(CurrentDBDefFile)
        Assert.True(UseQueries)
    End Sub

    ''' <summary>Close Database closes the explorer and runs the SQL saved to run on closing.</summary>
    <Fact>
    Public Sub CloseDatabaseClosesTheExplorerAndRunsTheClosingSQL()
        OpenNewGenericDatabase()
        Dim DBdef As New IniFile(CurrentDBDefFile)
        ' Saved SQL entries are numbered from 1 up to Count. RunTime1 "Database Closed" marks SQL1
        ' to run when the database is closed.
        DBdef.WriteInteger("SavedSQL", "Count", 1)
        DBdef.WriteString("SavedSQL", "RunTime1", "Database Closed")
        DBdef.WriteString("SavedSQL", "SQL1", "CREATE TABLE ClosedMark (x INT)")
        ' The form is held in a local, so IsDisposed is checked on the very instance that was
        ' closed, rather than read again through Forms.
        Dim Explorer = Forms.DatabaseExplorer
        Dim Messages = Answering(Sub() Explorer.CloseDatabaseToolStripMenuItem.PerformClick())
        Assert.Empty(Messages)
        Assert.True(Explorer.IsDisposed)
        Assert.Equal(1L, Run("vbt_session", "SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA='vbt_session' AND TABLE_NAME='ClosedMark'"))
    End Sub

    ''' <summary>Exit asks every window to close (the test cancels, so the run goes on).</summary>
    <Fact>
    Public Sub ExitClosesTheApplication()
        OpenNewGenericDatabase()
        Dim Reasons As New List(Of CloseReason)
        ' Every close request is recorded and cancelled, so no window actually closes and the test
        ' run keeps going.
        Dim Cancel As FormClosingEventHandler = Sub(sender, e)
                                                     Reasons.Add(e.CloseReason)
                                                     e.Cancel = True
                                                 End Sub
        ' The snapshot holds the windows open at this moment. Only these get the handler, and the
        ' same list is used to remove it.
        Dim Windows = Application.OpenForms.Cast(Of Form).ToList
        Windows.ForEach(Sub(W) AddHandler W.FormClosing, Cancel)
        Forms.DatabaseExplorer.ExitToolStripMenuItem.PerformClick()
        ' The handlers are removed before Dispose runs. If they stayed attached, Dispose's Close
        ' calls would be cancelled too.
        Windows.ForEach(Sub(W) RemoveHandler W.FormClosing, Cancel)
        Assert.Contains(CloseReason.ApplicationExitCall, Reasons)
    End Sub

    ''' <summary>Print Setup shows the print dialog.</summary>
    <Fact>
    Public Sub PrintSetupShowsThePrintDialog()
        OpenNewGenericDatabase()
        Dim Messages = Answering(Sub() Forms.DatabaseExplorer.PrintSetupToolStripMenuItem.PerformClick())
        ' The print dialog is expected to be the one window Answering records.
        Assert.Equal(1, Messages.Count)
    End Sub

    ''' <summary>The licence request mails the form's details to the SMTP server named in the defaults file.</summary>
    <Fact>
    Public Sub LicenceRequestSendsTheMail()
        Forms.frmVelneBex.Show()
        ' Port 0 lets the system choose a free port. It is read back from LocalEndpoint when
        ' written to the defaults file.
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Dim Defaults As New IniFile(DefaultsFileName)
        ' The SMTP settings are written before the request is sent, so the mail goes to the local
        ' listener.
        Defaults.WriteString("Email", "SMTPServer", "127.0.0.1")
        Defaults.WriteInteger("Email", "SMTPPort", CType(Listener.LocalEndpoint, Net.IPEndPoint).Port)
        ' AcceptTcpClient blocks, so the receiver runs on a pool thread while this thread drives
        ' the forms.
        Dim Received = Threading.Tasks.Task.Run(Function() ReceiveOneMail(Listener))
        Dim Messages = Answering(Sub()
                                     Forms.frmVelneBex.ConnectionWizardToolStripMenuItem.PerformClick()
                                     Forms.DBConnectionWizard.Button2.PerformClick()
                                     Forms.frmLicenceRequest.txName.Text = "Ann Tester"
                                     Forms.frmLicenceRequest.txEmail.Text = "ann@example.org"
                                     Forms.frmLicenceRequest.OK_Button.PerformClick()
                                 End Sub)
        ' Stopping the listener ends a pending accept if no mail was sent, so Received.Result then
        ' fails instead of waiting forever.
        Listener.Stop()
        Forms.DBConnectionWizard.Close()
        ' Only the part before the first colon of each message is kept, and exactly one such
        ' message is expected.
        Assert.Equal({"VelneBex Licence Request"}, Messages.Select(Function(M) M.Split(":"c)(0)))
        ' The recipient is checked in the RCPT command the client sent. The body is checked for
        ' the name line built from the form.
        Assert.Contains("RCPT TO:<sales@licensing.example>", Received.Result)
        Assert.Contains("Name : Ann Tester", Received.Result)
    End Sub

    ''' <summary>Speaks enough SMTP to accept one mail, and gives what the client sent.</summary>
    Private Shared Function ReceiveOneMail(ByVal Listener As Net.Sockets.TcpListener) As String
        Dim Log As New Text.StringBuilder
        Using Client = Listener.AcceptTcpClient(), Stream = Client.GetStream(),
              Reader As New StreamReader(Stream), Writer As New StreamWriter(Stream) With {.AutoFlush = True, .NewLine = vbCrLf}
            ' The greeting goes first, because an SMTP client waits for the 220 before sending
            ' anything.
            Writer.WriteLine("220 localhost")
            ' InData is True between DATA and the lone "." that ends the body. Body lines are
            ' logged but get no reply.
            Dim InData = False
            Do
                Dim Line = Reader.ReadLine()
                ' ReadLine gives Nothing once the client closes the connection, which also ends
                ' the loop.
                If Line Is Nothing Then Exit Do
                Log.AppendLine(Line)
                If InData Then
                    ' A line holding only "." closes the body, and the 250 accepts the message.
                    If Line = "." Then InData = False : Writer.WriteLine("250 OK")
                ElseIf Line.StartsWith("DATA") Then
                    InData = True : Writer.WriteLine("354 Go on")
                ElseIf Line.StartsWith("QUIT") Then
                    ' QUIT gets 221 and ends the loop. Leaving the Using block then closes the
                    ' connection.
                    Writer.WriteLine("221 Bye") : Exit Do
                Else
                    Writer.WriteLine("250 OK")
                End If
            Loop
        End Using
        Return Log.ToString
    End Function

    ''' <summary>ODBC: a new connection through the test DSN (unixODBC, MariaDB driver) opens the explorer on it.</summary>
    <Fact>
    Public Sub WizardNewODBCConnectionOpensTheExplorerOnTheDSN()
        OpenNewGenericDatabase()
        Forms.DatabaseExplorer.Close()
        File.Delete(VGFileFolder & "\vbt_odbc.DBdef")
        Dim DSNs As New List(Of String)
        Dim Messages = Answering(Sub()
                                     WizardToDataSource(Forms.DBConnectionWizard.rbNewConnection)
                                     Forms.DBConnectionWizard.cboDSType.Text = "ODBC"
                                     Forms.DBConnectionWizard.tbDBDEFName.Text = "vbt_odbc"
                                     Forms.DBConnectionWizard.btNext.PerformClick()
                                     Application.DoEvents()
                                 End Sub, Sub(Window)
                                              If TypeOf Window Is frmODBCLogon Then
                                                  With DirectCast(Window, frmODBCLogon)
                                                      ' The offered DSN names are recorded before one is
                                                      ' chosen, so the test can check that VelneBexTest
                                                      ' was listed.
                                                      DSNs.AddRange(.cboDSNList.Items.Cast(Of String))
                                                      .cboDSNList.Text = "VelneBexTest"
                                                      .txtUID.Text = "velnebex"
                                                      .txtPWD.Text = "velnebex"
                                                      .cmdOK.PerformClick()
                                                  End With
                                              End If
                                              ' Each window is also passed to LogIn's handler,
                                              ' which confirms frmDBOptions and would fill a MySQL
                                              ' login if one appeared.
                                              LogIn()(Window)
                                          End Sub)
        Assert.Contains("VelneBexTest", DSNs)
        ' These messages are compared whole, so they keep the "VelneBex:" prefix where the window
        ' title has one.
        Assert.Equal({"ODBC Logon", "VelneBex: Connection to database succeeded", "Database Options"}, Messages)
        Assert.Equal("ODBC", New IniFile(VGFileFolder & "\vbt_odbc.DBdef").GetString("Database", "Type", ""))
        Assert.True(Forms.DatabaseExplorer.Visible)
        Assert.Contains("Geology", Forms.DatabaseExplorer.TreeView.Nodes(0).Nodes("Tables").Nodes.Cast(Of TreeNode).Select(Function(N) N.Text))
    End Sub
End Class
