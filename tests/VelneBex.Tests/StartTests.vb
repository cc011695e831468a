Imports System.IO

''' <summary>
''' Checks that opening the main window sets the file folder and defaults file paths, creates each
''' working folder on disk, makes the window an MDI container and sets Help to a HelpWindow.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowSetsFoldersAndDefaultsFile()
        Dim Main As New frmVelneBex
        Main.Show()
        Try
            Assert.Equal(GeneralFunctions.fMyDocs() & "\VelneBex Files", VGFileFolder)
            Assert.Equal(VGFileFolder & "\Defaults.ini", DefaultsFileName)
            Assert.Equal(GeneralFunctions.Licencesfolder(), VGBLicenceFolder)
            For Each Folder As String In {VGLegendFolder, VGLegendBitmapsFolder, VGLegendPresetsFolder, VGBackupsFolder, VGBLicenceFolder}
                ' The folder path is passed as the message, so a failure names the missing folder.
                Assert.True(Directory.Exists(Folder), Folder)
            Next
            Assert.True(Main.IsMdiContainer)
            Assert.IsType(Of HelpWindow)(Help)
        Finally
            ' Closing in Finally keeps a failed assertion from leaving the window open.
            Main.Close()
        End Try
    End Sub
End Class
