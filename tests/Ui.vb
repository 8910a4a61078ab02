<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays the user for the tests: answers the modal windows (message boxes and dialogs) that the
''' program opens, and starts each test on a new Form1 as the program makes it.
''' </summary>
Module Ui
    <ThreadStatic> Private answers As Queue(Of Action(Of Form))
    <ThreadStatic> Private handled As List(Of Form)
    ''' <summary>
    ''' Captions of the modal windows that opened with no answer queued, and errors of the answers;
    ''' each such window was closed.
    ''' </summary>
    <ThreadStatic> Public Unexpected As List(Of String)

    ''' <summary>Queues what the user does in the next modal window that opens.</summary>
    Sub Answer(ByVal act As Action(Of Form))
        answers.Enqueue(act)
    End Sub

    ''' <summary>Queues the button the user presses in the next message box.</summary>
    Sub Answer(ByVal result As DialogResult)
        Answer(Sub(f) f.DialogResult = result)
    End Sub

    Private Sub OnIdle(ByVal sender As Object, ByVal e As EventArgs)
        Dim top As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible Then top = f
        Next
        If top Is Nothing OrElse handled.Contains(top) Then Return
        handled.Add(top)
        AddHandler top.VisibleChanged, AddressOf OnHidden
        If answers.Count = 0 Then
            Unexpected.Add(top.Text)
            top.DialogResult = DialogResult.Cancel
        Else
            Try
                answers.Dequeue()(top)
            Catch ex As Exception
                Unexpected.Add(ex.Message)
                top.DialogResult = DialogResult.Cancel
            End Try
        End If
    End Sub

    Private Sub OnHidden(ByVal sender As Object, ByVal e As EventArgs)
        Dim form As Form = sender
        If form.Visible Then Return
        handled.Remove(form)
        RemoveHandler form.VisibleChanged, AddressOf OnHidden
    End Sub

    ''' <summary>The program's folder, where WMmemo.dat and WMmemo.html are.</summary>
    Function ProgramDir() As String
        Return IO.Path.GetDirectoryName(GetType(WMmemo.Form1).Assembly.Location)
    End Function

    ''' <summary>
    ''' Disposes the forms a test left, then writes WMmemo.dat with the given lines, or deletes it
    ''' when there are none.
    ''' </summary>
    Sub Reset(ByVal ParamArray datLines As String())
        If answers Is Nothing Then
            answers = New Queue(Of Action(Of Form))
            handled = New List(Of Form)
            Unexpected = New List(Of String)
            AddHandler Application.Idle, AddressOf OnIdle
        End If
        answers.Clear()
        Unexpected.Clear()
        With WMmemo.My.MyProject.Forms
            .Form1 = Nothing
            .NewOpenFileDialog = Nothing
            .NewSaveFileDialog = Nothing
        End With
        Dim dat As String = IO.Path.Combine(ProgramDir(), "WMmemo.dat")
        IO.File.Delete(dat)
        If datLines.Length > 0 Then IO.File.WriteAllLines(dat, datLines)
    End Sub

    ''' <summary>Resets, then shows Form1's default instance, the one the program's start shows.</summary>
    Function NewForm1(ByVal ParamArray datLines As String()) As WMmemo.Form1
        Reset(datLines)
        Dim form As WMmemo.Form1 = WMmemo.My.MyProject.Forms.Form1
        form.Show()
        Return form
    End Function

    ''' <summary>The lines of WMmemo.dat as the program left them.</summary>
    Function DatLines() As String()
        Return IO.File.ReadAllLines(IO.Path.Combine(ProgramDir(), "WMmemo.dat"))
    End Function

    ''' <summary>Raises a control's event as a user's click or key would, through its On... method.</summary>
    Sub Raise(ByVal target As Control, ByVal onMethod As String, ByVal e As EventArgs)
        target.GetType().GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>Selects the row with this name and activates it, as a double tap does.</summary>
    Sub Activate(ByVal list As ListView, ByVal name As String)
        list.SelectedItems.Clear()
        For Each item As ListViewItem In list.Items
            If item.Text = name Then item.Selected = True
        Next
        Raise(list, "OnItemActivate", EventArgs.Empty)
    End Sub

    ''' <summary>The rows' names, in the order listed.</summary>
    Function Names(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>Each row as its name, date left out, type and size: "a.txt|txt|512B".</summary>
    Function Rows(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(2).Text & "|" & i.SubItems(3).Text).ToArray()
    End Function
End Module
