' Windows Forms window class that declares printing components (print document, preview, page
' setup and print dialogs), menu items and toolbar buttons, along with private state fields of
' string, boolean, numeric, list and array types. The constructor builds the designer controls
' through InitializeComponent. Dispose releases the designer component container before handing
' off to the base Form, and the base call runs even if that release fails.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDataGrid
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these components, and assigning a
    ''' new instance to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FieldFormatCheckBox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResizeColumnsToHeaderWidthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResizeColumnsToContentsWidthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncreaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DecreaseFontSizeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReorderColumnsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FreezeColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbIncreaseFontSize As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDecreaseFontSize As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UnfreezeColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HighlightSelectedRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

    Private sqlstr As String
    Private TableName As String
    Private ThisBorehole As String
    Private ThisProject As String
    Private ThisBatch As String
    Private booViewOnly As Boolean
    Private booDataCapture As Boolean
    Private ThisTableType As String

    ''' <summary>
    ''' Created with the form, so each form instance owns a separate BindingSource.
    ''' </summary>
    Private bindingSource1 As New BindingSource()
    ''' <summary>
    ''' Typed as Object, so member calls on it are late-bound and resolved only at run time, which
    ''' needs Option Strict Off.
    ''' </summary>
    Private dataAdapter As Object

    Private FieldsList As New List(Of String)

    Private LastDepthto As Double
    Private DataChanged As Boolean
    ''' <summary>
    ''' Declared without As, so it is an Object field.
    ''' </summary>
    Private HoldValue

    Private AnswerStillNo As Boolean

    ''' <summary>
    ''' Stays Nothing until an array is assigned, so indexing it before then throws.
    ''' </summary>
    Private TranslationCodes() As Globals.TCodes
    Private DepthFromColumn As Integer
    Private DepthToColumn As Integer

    Private CurrentPageNo As Integer

    ''' <summary>
    ''' Each name in these untyped comma lists is an Object field that starts as Nothing.
    ''' </summary>
    Private PrintDPIY, PrintDPIX
    Private PrintAreaHeight, PrintAreaWidth
    Private marginLeft, marginTop

    Private EditProject, EditHoleId, EditDepthFrom, EditDepthTo

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because until then those
    ''' fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when components.Dispose throws.
        Try
            ' When disposing is False the call comes from the finalizer, so the managed component
            ' container is left untouched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
