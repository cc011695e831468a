Imports System.IO

''' <summary>The help window in a program of its own, away from the other classes' long message logs.</summary>
Public Class HelpTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit calls Dispose after each test; closing the main window inside Answering lets any
    ''' window raised while it closes be dealt with instead of blocking the run.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Answering(Sub() Forms.frmVelneBex.Close())
    End Sub

    Private Shared Function Log() As String
        ' Carriage returns become line feeds so the Contains checks match whatever line ending the
        ' log text uses.
        Return CType(Help, Form).Controls.Find("rtbMessages", True)(0).Text.Replace(vbCr, vbLf)
    End Function

    <Fact>
    Public Sub HelpWindowShowsTheTopicPageAndTheMessageLog()
        Forms.frmVelneBex.Show()
        ' Deleting the page first makes the later Contains check prove that opening the help
        ' window writes it again.
        File.Delete(Helpfolder() & "VelneBex.html")
        Dim Messages = Answering(Sub()
                                     Forms.frmVelneBex.HelpWindowToolStripMenuItem.PerformClick()
                                     HelpMessage("help test line")
                                 End Sub)
        Assert.Empty(Messages)
        Assert.True(Forms.HelpWindow.Visible)
        Assert.Contains("Welcome to VelneBex.", File.ReadAllText(Helpfolder() & "VelneBex.html"))
        Assert.Contains("help test line", Log())
        Answering(Sub() Forms.frmVelneBex.DatabaseSpecificationToolStripMenuItem.PerformClick())
        Assert.True(File.Exists(Helpfolder() & "VelneBex Database Specification.html"))
    End Sub
End Class
