' An ODBC logon dialog. On load it lists the machine's ODBC data sources through the native ODBC32
' API and then restores saved field entries. OK builds connection strings from either a chosen
' data source or a driver and server, plus user, password and database, and stores them in the
' form's fields. It also sets the shared CurrentDatabase and, for SQL Server,
' CurrentConnectionString before saving entries and closing with OK; Cancel only sets the result.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.sqlclient
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports System.Uri
Imports System.IO.StringReader

' ODBC Logon Form
Partial Friend Class frmODBCLogon
    Inherits System.Windows.Forms.Form

    Private Declare Function SQLDataSources Lib "ODBC32.DLL" (ByVal henv As IntPtr, ByVal fDirection As Short, ByVal szDSN As String, ByVal cbDSNMax As Short, ByRef pcbDSN As Short, ByVal szDescription As String, ByVal cbDescriptionMax As Short, ByRef pcbDescription As Short) As Integer
    Private Declare Function SQLAllocEnv Lib "ODBC32.DLL" (ByRef env As IntPtr) As Short
    Const SQL_SUCCESS As Integer = 0
    Const SQL_FETCH_NEXT As Integer = 1
    ''' <summary>
    ''' sDSN is what ConnectionString returns, and OK rebuilds it on each click; sconnect is
    ''' combined with it into the ADO and DAO strings.
    ''' </summary>
    Private sconnect, sADOConnect, sDAOConnect, sDSN As String
         
    Public Property ConnectionString() As String
        Get
            ' Returns sDSN, which holds what was last assigned or built by OK.
            ConnectionString = sDSN
        End Get
        Set(ByVal Value As String)
            sDSN = Value
        End Set
    End Property

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        sconnect = ""
        sDSN = ""
        ' Index 0 is the "(None)" entry added first by GetDSNsAndDrivers, so only a real data
        ' source takes this branch; otherwise driver and server go into sconnect.
        If cboDSNList.SelectedIndex > 0 Then
            sDSN = "DSN=" & cboDSNList.Text & ";"
        Else
            sconnect = sconnect & "Driver=" & cboDrivers.Text & ";"
            sconnect = sconnect & "Server=" & txtServer.Text & ";"
        End If
        If txtUID.Text <> "" Then sDSN = sDSN & "UID=" & txtUID.Text & ";"
        If txtPWD.Text <> "" Then sDSN = sDSN & "PWD=" & txtPWD.Text & ";"
        If txtServer.Text <> "" Then sDSN = sDSN & "Server=" & txtServer.Text & ";"
        If txtDatabase.Text <> "" Then
            sDSN = sDSN & "Database=" & txtDatabase.Text & ";"
            CurrentDatabase = txtDatabase.Text
        End If
        If cboDrivers.Text <> "" Then sDSN = sDSN & "Driver=" & cboDrivers.Text & ";"
        ' UID and PWD are appended even when empty, so an empty user gives "UID=;PWD=;".
        sconnect = sconnect & "UID=" & txtUID.Text & ";"
        sconnect = sconnect & "PWD=" & txtPWD.Text & ";"
        If Len(txtDatabase.Text) > 0 Then sconnect = sconnect & "Database=" & txtDatabase.Text & ";"
        ' This string takes only non-empty fields and ignores the data source choice, e.g. server
        ' "db1" and user "bob" give "Server=db1;UID=bob;".
        If CurrentDBType = "SQLServer" Then
            Dim SSConnection As String = ""
            If txtServer.Text <> "" Then
                SSConnection = SSConnection + "Server=" & txtServer.Text & ";"
            End If
            If txtDatabase.Text <> "" Then
                SSConnection = SSConnection + "Database=" & txtDatabase.Text & ";"
                CurrentDatabase = txtDatabase.Text
            End If
            If txtUID.Text <> "" Then
                SSConnection = SSConnection + "UID=" & txtUID.Text & ";"
            End If
            If txtPWD.Text <> "" Then
                SSConnection = SSConnection + "PWD=" & txtPWD.Text & ";"
            End If
            Debug.Print(SSConnection)
            CurrentConnectionString = SSConnection
        End If

        ' Both strings are sDSN followed by sconnect, with different prefixes for the MSDASQL
        ' provider and for DAO.
        sADOConnect = "PROVIDER=MSDASQL;" & sDSN & sconnect
        sDAOConnect = "ODBC;" & sDSN & sconnect
        ' Entries are saved before DialogResult is set, because setting it closes the form when
        ' shown as a dialog.
        SaveFormEntries(Me)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub frmODBCLogon_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Lists are filled first, then saved entries are loaded over the fields.
        GetDSNsAndDrivers()
        LoadFormEntries(Me)
    End Sub

    Private Sub cboDSNList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDSNList.SelectedIndexChanged
        On Error Resume Next
        If cboDSNList.Text = "(None)" Then
            txtServer.Enabled = True
            cboDrivers.Enabled = True
        Else
            txtServer.Enabled = True
            cboDrivers.Enabled = True
        End If
    End Sub

    Sub GetDSNsAndDrivers()
        On Error Resume Next
        Dim i As Integer
        Dim sDSN, sDESC As String
        Dim rdsDSN, rdsDESC As String
        Dim iDSNLen, iDESCLen As Short
        Dim henv As IntPtr

        cboDSNList.Items.Add("(None)")
        Dim status As Short
        ' A return of -1 is SQL_ERROR, in which case no data sources are listed.
        status = SQLAllocEnv(henv)
        ' Get the list of ODBC data sources.
        If status <> -1 Then
            ' i starts at 0, which equals SQL_SUCCESS, so the first call always runs; any other
            ' return, such as no more data, ends the loop.
            While i = SQL_SUCCESS
                ' Fixed 1024-space buffers receive the name and description, and the returned
                ' lengths trim them with Left.
                sDSN = Space(1024)
                sDESC = Space(1024)
                i = SQLDataSources(henv, SQL_FETCH_NEXT, sDSN, 1024, iDSNLen, sDESC, 1024, iDESCLen)
                rdsDSN = VB.Left(sDSN, iDSNLen)
                rdsDESC = VB.Left(sDESC, iDESCLen)
                If rdsDSN <> Space(iDSNLen) Then
                    cboDSNList.Items.Add(rdsDSN)
                    ' Descriptions go into cboDrivers in the same order, one position behind
                    ' cboDSNList because of "(None)".
                    cboDrivers.Items.Add(rdsDESC)
                End If
            End While
        End If
        If cboDSNList.Items.Count > 0 Then
            With cboDrivers
                If .Items.Count > 1 Then
                    i = 0
                    While i < .Items.Count
                        i = i + 1
                    End While
                End If
            End With
        End If
        ' Selecting "(None)" fires SelectedIndexChanged, which enables the server and driver
        ' fields.
        cboDSNList.SelectedIndex = 0
    End Sub
End Class
