''' <summary>
''' Shows one table of a BXF file in DataGridView1, and ConfigureForm must be called after FilePath
''' and BXFTable are set. Grid columns come from the reader's field list for that table. Each record
''' of every table with that name becomes a row, with each item placed in the column at its field's
''' index. Fields a record lacks stay empty.
''' </summary>
Public Class frmBXFTablePreview

    Public Property FilePath As String
    Public Property BXFTable As String

    Public Sub ConfigureForm()
        Me.Text = BXFTable & " - " & ReturnFileNameNoFolders(FilePath)
        Dim Reader As New clsBXFFileReader(FilePath)
        Dim Fields As List(Of String) = Reader.GetBXFTableFieldsList(BXFTable)
        DataGridView1.Columns.Clear()
        For Each Field As String In Fields
            DataGridView1.Columns.Add(Field, Field)
        Next
        For Each Table As bxfTable In Reader.DataTables
            If Table.Tablename = BXFTable Then
                For Each Record As bxfRecord In Table.Records
                    Dim Row(Fields.Count - 1) As Object
                    For Each Item As bxfItem In Record.Items
                        Row(Fields.IndexOf(Item.FieldName)) = Item.Value
                    Next
                    DataGridView1.Rows.Add(Row)
                Next
            End If
        Next
    End Sub

End Class
