Public Class frmQuickMapOptions

    Private Sub frmQuickMapOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DBDef As New IniFile(CurrentDBDefFile)
        For Each cbo As ComboBox In {cboEastingField, cboNorthingField, cboElevationField, cboColourBy}
            AddFieldNamesAsItems(cbo, BoreholeTableName)
        Next
        cboEastingField.Text = EastingField
        cboNorthingField.Text = NorthingField
        cboElevationField.Text = ElevationField
        cboColourBy.Text = DBDef.GetString("QuickMap", "ColourBy", ProjectFieldName)
        txMapScale.Text = DBDef.GetInteger("QuickMap", "Mapscale", 1).ToString
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' LoadGlobals reads the coordinate fields back from [Database], and frmMap reads
        ' [QuickMap], so both are written as well as the globals.
        EastingField = cboEastingField.Text
        NorthingField = cboNorthingField.Text
        ElevationField = cboElevationField.Text
        Dim DBDef As New IniFile(CurrentDBDefFile)
        DBDef.WriteString("Database", "EastingField", EastingField)
        DBDef.WriteString("Database", "NorthingField", NorthingField)
        DBDef.WriteString("Database", "ElevationField", ElevationField)
        DBDef.WriteString("QuickMap", "ColourBy", cboColourBy.Text)
        DBDef.WriteInteger("QuickMap", "Mapscale", CInt(Val(txMapScale.Text)))
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
