''' <summary>
''' Acts as a popup list for picking, adding or deleting shortcodes of one type. LoadListbox fills
''' ListBox1 with the three command entries, then with every LogCodes entry whose first item matches
''' CodeType, and it repeats the commands at the bottom when more than ten codes are listed. A click
''' either closes the list, prompts to add or delete a code, or splits the chosen entry into
''' SelectedCode and SelectedValue before closing. The list is rebuilt on Shown and GotFocus, and
''' the form closes itself on deactivation, leave or focus loss, so Type must be set before showing
''' and the selection read afterwards.
''' </summary>
Public Class diaCodes

    ''' <summary>
    ''' Matched against the first item of each LogCodes entry and passed on when a code is added or
    ''' deleted.
    ''' </summary>
    Private CodeType As String
    Private ReturnedValue As String
    Private ReturnedCode As String

    ''' <summary> Used to set or get the current shortcode type </summary>
    Public Property Type() As String
        Get
            Return CodeType
        End Get
        Set(ByVal value As String)
            CodeType = value
        End Set
    End Property
    ''' <summary> Contains the selected shortcode text (Ex:  Fine Sand) </summary>
    Public Property SelectedValue() As String
        Get
            Return ReturnedValue
        End Get
        Set(ByVal value As String)
            ReturnedValue = value
        End Set
    End Property
    ''' <summary> Contains the selected shortcode abbreviation (Ex:  FS) </summary>
    Public Property SelectedCode() As String
        Get
            Return ReturnedCode
        End Get
        Set(ByVal value As String)
            ReturnedCode = value
        End Set
    End Property

    ''' <summary> Loads the list of shortcodes </summary>
    Public Sub LoadListbox()
        Try
            Dim I As Long
            ListBox1.Items.Clear()
            ListBox1.Items.Add("** Add New Code **")
            ListBox1.Items.Add("** Delete Code **")
            ListBox1.Items.Add("** Close List **")
            ' look for the codes
            I = 0
            ' load up the list
            For Each cd In LogCodes
                ' Both sides are upper-cased, so a type of "sand" matches an entry stored as
                ' "SAND".
                If UCase(cd.Item1) = UCase(CodeType) Then
                    ' A code "fs" with text "Fine Sand" is listed as "FS=Fine Sand", and
                    ' ListBox1_Click later splits it at "=".
                    ListBox1.Items.Add(UCase(cd.Item2) & "=" & cd.Item3)
                    I = I + 1
                End If
            Next
            ' With 11 matching codes the list holds 3 + 11 + 3 = 17 items, so the commands can be
            ' reached at either end.
            If I > 10 Then
                ListBox1.Items.Add("** Add New Code **")
                ListBox1.Items.Add("** Delete Code **")
                ListBox1.Items.Add("** Close List **")
            End If
        Catch ex As Exception
            ErrorHandling.FormatError(ex, " Error Ocurred while loading listbox.", False, 0)
        End Try
    End Sub

    ''' <summary> Close control when it is no longer the active window</summary>
    Private Sub diaCodes_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.Close()
    End Sub
    Private Sub diaCodes_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        LoadListbox()
    End Sub
    ''' <summary> Close control when the focus leaves </summary>
    Private Sub Dialog5_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Leave
        Me.Close()
    End Sub
    ''' <summary> Close control when focus is lost </summary>
    Private Sub Dialog5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
            Me.Close()
    End Sub
    ''' <summary> Adds new, Deletes, or returns the appropriate selected item from the list</summary>
    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        Try
            Dim strName As String

            ' Each item is a string, whether it is a command entry or a CODE=text entry built by
            ' LoadListbox.
            strName = CType(ListBox1.SelectedItem, String)

            If strName = "** Close List **" Then Me.Close() : Exit Sub

            If strName = "** Add New Code **" Then
                Dim sCode As String = Microsoft.VisualBasic.InputBox("Enter the abbreviation you would like to use", "Data Capture Codes")
                ' A blank answer or Cancel gives an empty string, which ends the add with nothing
                ' stored.
                If sCode = "" Then Exit Sub
                Dim sName As String = Microsoft.VisualBasic.InputBox("Enter the full word", "Data Capture Codes")
                If sName = "" Then Exit Sub
                Call AddShortcutCode(TextPart(CodeType), sCode, sName)
                ' Only the add path sets this flag; the delete path leaves it as it is.
                CodeChangedFlag = True
                Me.Close()
                Exit Sub
            End If

            If strName = "** Delete Code **" Then
                Dim sCode As String = Microsoft.VisualBasic.InputBox("Enter the abbreviation you would like to delete", "Data Capture Codes")
                Call DeleteShortcutCode(Me.CodeType, sCode)
                Me.Close()
                Exit Sub
            End If

            ' The entry was built as CODE=text, so part 2 is the full text, such as "Fine Sand",
            ' and part 1 is the code, such as "FS".
            Me.ReturnedValue = fParse(strName, 2, "=")
            Me.ReturnedCode = fParse(strName, 1, "=")

            Me.Close()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick

    End Sub

    Private Sub ListBox1_MouseEnter(sender As Object, e As System.EventArgs) Handles ListBox1.MouseEnter
        ' Shows the help topic whenever the pointer enters the list.
        Call ShowHelpTopic("Data Capture Codes")
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub

    Private Sub Dialog5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
    End Sub
    Private Sub diaCodes_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
    End Sub

    ''' <summary>
    ''' Loads the list when the form first appears, so the type must already be set.
    ''' </summary>
    Private Sub Dialog5_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        LoadListbox()
    End Sub
End Class
