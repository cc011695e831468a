' Queues SQL statements and runs them one at a time on a background thread. AddNewSQL appends to
' the list under its lock and starts the worker if it is idle. DoWork then drains the list in
' arrival order over one connection, and the completion handler restarts it for late additions.
Imports System.ComponentModel
Public Class ClsBackgroundSQL
    Dim i As Integer = 0
    Dim SQLList As New List(Of String)
    Dim Processing As Boolean = False
    Public WithEvents bgw As New System.ComponentModel.BackgroundWorker
    Public Function AddNewSQL(AddSQL As String) As Integer
        SyncLock SQLList
            SQLList.Add(AddSQL)
            If Not bgw.IsBusy Then bgw.RunWorkerAsync()
            ' The count includes the statement just added, so adding to an empty queue returns 1.
            Return SQLList.Count
        End SyncLock
    End Function


    Public ReadOnly Property SQLInQueue() As Integer
        Get
            Return SQLList.Count
        End Get
    End Property


    Private Sub bgw_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgw.DoWork
        ' One connection serves every statement drained in this run and is disposed once the list
        ' is empty.
        Dim MyDBConnection As New MyDBConnection
        Do
            Dim NewSQL As String = Nothing
            SyncLock SQLList
                If SQLList.Count > 0 Then
                    ' Always taking index 0 keeps statements in the order they were added.
                    NewSQL = SQLList(0)
                    SQLList.RemoveAt(0)
                Else
                    ' Exiting the loop here also releases the lock on the list.
                    Exit Do
                End If
            End SyncLock
            If NewSQL IsNot Nothing Then
                DatabaseFunctions.ExecuteSQLOnConnection(MyDBConnection, NewSQL, False, False, Nothing, Nothing)
                System.Threading.Thread.Sleep(20)
            End If
        Loop
        MyDBConnection.Dispose()
        Processing = False

    End Sub

    ' A statement added while the finished worker still reported busy is run now.
    Private Sub bgw_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgw.RunWorkerCompleted
        SyncLock SQLList
            If SQLList.Count > 0 And Not bgw.IsBusy Then bgw.RunWorkerAsync()
        End SyncLock
    End Sub

End Class
