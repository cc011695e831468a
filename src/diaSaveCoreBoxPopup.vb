''' <summary>
''' Lets the user choose a core box table and field and a core image table and field, and remembers
''' those choices between openings through LoadDefaults and SaveDefaults. On load, both table lists
''' are filled with interval table names and the saved choices are restored. Picking a table refills
''' its field list. OK saves the choices, adds a VARCHAR CoreBoxNumber column and an OLEOBJECT image
''' column to each chosen table where missing, then closes with OK. Button1 instead creates both
''' tables and puts their names in the combos.
''' </summary>
Public Class diaSaveCoreBoxPopup

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Choices are saved before any schema change, so they are kept even if a later AddField
        ' call throws.
        SaveDefaults(Me, cboCoreBoxField)
        SaveDefaults(Me, cboCoreBoxTable)
        SaveDefaults(Me, cboCoreImageField)
        SaveDefaults(Me, cboCoreImageTable)

        ' The CoreBoxNumber column name is fixed for both tables, while the image column name
        ' comes from the user's field choice.
        If CheckIfFieldExists(cboCoreBoxTable.Text, "CoreBoxNumber") = False Then
            AddField(cboCoreBoxTable.Text, "CoreBoxNumber", "VARCHAR", True, True, False)
        End If

        If CheckIfFieldExists(cboCoreImageTable.Text, "CoreBoxNumber") = False Then
            AddField(cboCoreImageTable.Text, "CoreBoxNumber", "VARCHAR", True, True, False)
        End If

        If CheckIfFieldExists(cboCoreBoxTable.Text, cboCoreBoxField.Text) = False Then
            AddField(cboCoreBoxTable.Text, cboCoreBoxField.Text, "OLEOBJECT", True, True, True)
        End If

        If CheckIfFieldExists(cboCoreImageTable.Text, cboCoreImageField.Text) = False Then
            AddField(cboCoreImageTable.Text, cboCoreImageField.Text, "OLEOBJECT", True, True, True)
        End If

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub diaSaveCoreBoxPopup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddIntervalTableNamesAsItems(cboCoreBoxTable)
        AddIntervalTableNamesAsItems(cboCoreImageTable)

        ' The table lists are filled first, and only then are the saved texts put back into the
        ' combos.
        cboCoreBoxField.Text = LoadDefaults(Me, cboCoreBoxField)
        cboCoreBoxTable.Text = LoadDefaults(Me, cboCoreBoxTable)

        cboCoreImageField.Text = LoadDefaults(Me, cboCoreImageField)
        cboCoreImageTable.Text = LoadDefaults(Me, cboCoreImageTable)
    End Sub

    Private Sub cboCoreBoxTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCoreBoxTable.SelectedIndexChanged
        AddFieldNamesAsItems(cboCoreBoxField, cboCoreBoxTable.Text)
    End Sub

    Private Sub cboCoreImageTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCoreImageTable.SelectedIndexChanged
        AddFieldNamesAsItems(cboCoreImageField, cboCoreImageTable.Text)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            'display an hourglass cursor while the tables are being created
            Me.Cursor = Cursors.WaitCursor

            CreateCoreBoxPhotoTable("CoreBoxImages")

            ' Set Combo box item to new tables/fields
            cboCoreBoxTable.Text = "CoreBoxImages"
            cboCoreBoxField.Text = "Image"

            ' These names match the ones the OK handler would check, so the new image table gets
            ' the same two columns.
            Dim sLayerT As String = "CoreImages"
            Dim sLayerF As String = "Image"

            CreateIntervalTable(sLayerT)

            ' The image table is made by CreateIntervalTable, so its CoreBoxNumber and image
            ' columns are added here explicitly.
            AddField(sLayerT, "CoreBoxNumber", "VARCHAR", True, True, False)
            AddField(sLayerT, sLayerF, "OLEOBJECT", True, True, True)

            cboCoreImageTable.Text = sLayerT
            cboCoreImageField.Text = sLayerF

            RefreshSchemas(False)

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            FormatError(ex, " while attempting to create image tables", False, 0)
        Finally
            ' The cursor is reset here as well, so a failed creation never leaves the wait cursor
            ' showing.
            Me.Cursor = Cursors.Default
        End Try

    End Sub
End Class
