' Exposes the grid form's settings as properties over form fields; most only store a value, but
' setting BaseTable also shows or hides the Validate Data menu item, and setting ViewOnly also
' switches the grid between read-only and editable.
Partial Public Class frmDataGrid
    Inherits System.Windows.Forms.Form

    Public Property BaseTable() As String
        Get
            Return TableName
        End Get
        Set(ByVal value As String)
            TableName = value
            ' Visibility is recomputed on every assignment, so switching from an interval table to
            ' another table hides the item again.
            If DatabaseFunctions.IsIntervalTable(TableName) = True Then
                ValidateDataToolStripMenuItem.Visible = True
            Else
                ValidateDataToolStripMenuItem.Visible = False
            End If
        End Set
    End Property

    Public Property SQLstring() As String
        Get
            Return sqlstr
        End Get
        Set(ByVal value As String)
            sqlstr = value
        End Set
    End Property

    Public Property ViewOnly() As Boolean
        Get
            Return booViewOnly
        End Get
        Set(ByVal value As Boolean)
            booViewOnly = value
            ' The stored flag and the grid's ReadOnly are set together so the getter matches the
            ' grid.
            DataGridView1.ReadOnly = value
        End Set
    End Property

    Public Property DataCaptureMode() As Boolean
        Get
            Return booDataCapture
        End Get
        Set(ByVal value As Boolean)
            booDataCapture = value
        End Set
    End Property

    Public Property Borehole() As String
        Get
            Return ThisBorehole
        End Get
        Set(ByVal value As String)
            ThisBorehole = value
        End Set
    End Property

    Public Property Project() As String
        Get
            Return ThisProject
        End Get
        Set(ByVal value As String)
            ThisProject = value
        End Set
    End Property

    Public Property Batch() As String
        Get
            Return ThisBatch
        End Get
        Set(ByVal value As String)
            ThisBatch = value
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented, so it has no named backing field and no side effect on assignment.
    ''' </summary>
    Public Property Title As String

End Class
