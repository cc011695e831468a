Imports System.IO
Imports MySql.Data.MySqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Points the program at a test database on this machine's MariaDB, as the wizard and
''' frmSelectDatabase do (a .DBdef file read by LoadGlobals), and answers the message boxes and
''' dialogs that the program shows while a test runs.
''' </summary>
Friend Module TestDatabase
    Public Const ServerConnection As String = "server=localhost;user id=velnebex;password=velnebex"

    ''' <summary>The program's default form instances, which its own code reaches.</summary>
    Public ReadOnly Property Forms As VelneBex.My.MyProject.MyForms
        Get
            Return VelneBex.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Creates an empty database Name and opens it in the program as the current database.</summary>
    Public Sub OpenTestDatabase(ByVal Name As String)
        Forms.frmVelneBex.Show()
        Run("", "DROP DATABASE IF EXISTS " & Name & "; CREATE DATABASE " & Name)
        CurrentDBDefName = Name
        CurrentDBDefFile = VGFileFolder & "\" & Name & ".DBdef"
        File.Delete(CurrentDBDefFile)
        Dim DBdef As New IniFile(CurrentDBDefFile)
        DBdef.WriteString("Database", "Type", "MySQL")
        DBdef.WriteString("Database", "Database", Name)
        DBdef.WriteString("Database", "ConnectionString", ServerConnection & ";database=" & Name)
        LoadGlobals(CurrentDBDefFile)
    End Sub

    ''' <summary>Runs SQL on the server (in database Name when given) and gives the first value it returns.</summary>
    Public Function Run(ByVal Name As String, ByVal SQL As String) As Object
        Using Connection As New MySqlConnection(ServerConnection & If(Name = "", "", ";database=" & Name))
            Connection.Open()
            Return New MySqlCommand(SQL, Connection).ExecuteScalar
        End Using
    End Function

    ''' <summary>
    ''' Runs Action while every modal window that opens (message boxes, dialogs) is closed as soon
    ''' as it shows, after Answer (if given) has filled it in; gives the titles (and a message box's text) of those windows.
    ''' </summary>
    Public Function Answering(ByVal Action As Action, Optional ByVal Answer As Action(Of Form) = Nothing) As List(Of String)
        Dim Shown As New List(Of String)
        Dim Timer As New Timer With {.Interval = 100}
        AddHandler Timer.Tick, Sub()
                                   For Each Window As Form In Application.OpenForms.Cast(Of Form).ToList
                                       Dim ShownRaised = GetType(Form).GetField("shown_raised", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                       If Window.Modal AndAlso Window.Visible AndAlso CBool(ShownRaised.GetValue(Window)) Then
                                           Dim Message = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                           Shown.Add(Window.Text & If(Message Is Nothing, "", ": " & Message.GetValue(Window)))
                                           If Answer IsNot Nothing Then Answer(Window)
                                           If Window.Visible Then Window.Close()
                                       End If
                                   Next
                               End Sub
        Timer.Start()
        Try
            Action()
        Finally
            Timer.Stop()
        End Try
        Return Shown
    End Function

    ''' <summary>Runs Action under the culture Name, as a user of that locale would, and then puts the culture back.</summary>
    Public Sub InCulture(ByVal Name As String, ByVal Action As Action)
        Dim Culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(Name)
        Try
            Action()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub
End Module
