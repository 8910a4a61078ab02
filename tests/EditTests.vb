''' <summary>New, closing, the title mark, editing, find and replace.</summary>
Public Class EditTests

    ''' <summary>
    ''' Cutting "bc" from "abcdef" at index 1 leaves "adef"; pasting at index 4, the end, shows that
    ''' the clipboard held the cut text.
    ''' </summary>
    <Fact>
    Public Sub CutThenPasteMovesTheSelection()
        Dim form = NewForm1()
        form.TextBox1.Text = "abcdef"
        form.TextBox1.Select(1, 2)
        form.mnuEditCut.PerformClick()
        Assert.Equal("adef", form.TextBox1.Text)

        form.TextBox1.Select(4, 0)
        form.mnuEditPaste.PerformClick()
        Assert.Equal("adefbc", form.TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Select All must select both characters and Copy must leave the text alone; pasting at the
    ''' end then doubles it.
    ''' </summary>
    <Fact>
    Public Sub CopyThenPasteDoublesTheSelection()
        Dim form = NewForm1()
        form.TextBox1.Text = "xy"
        form.mnuEditSelectAll.PerformClick()
        Assert.Equal(2, form.TextBox1.SelectionLength)
        form.mnuEditCopy.PerformClick()
        Assert.Equal("xy", form.TextBox1.Text)

        form.TextBox1.Select(2, 0)
        form.mnuEditPaste.PerformClick()
        Assert.Equal("xyxy", form.TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Undo after the cut must bring back the removed first character.
    ''' </summary>
    <Fact>
    Public Sub UndoTakesBackTheLastEdit()
        Dim form = NewForm1()
        form.TextBox1.Text = "abc"
        form.TextBox1.Select(0, 1)
        form.mnuEditCut.PerformClick()
        Assert.Equal("bc", form.TextBox1.Text)

        form.mnuEditUndo.PerformClick()
        Assert.Equal("abc", form.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub FindWalksForwardThenBackThroughTheMatches()
        Dim form = NewForm1()
        form.TextBox1.Text = "abab"
        form.TextBox1.Select(0, 0)
        form.mnuEditFind.PerformClick()
        Assert.True(form.panelFind.Visible)
        Assert.False(form.panelReplace.Visible)
        form.TextBox2.Text = "ab"

        ' Searching forward from the caret at 0 selects the first "ab" (start 0, length 2), then
        ' the second one at 2.
        form.Button1.PerformClick()
        Assert.Equal(0, form.TextBox1.SelectionStart)
        Assert.Equal(2, form.TextBox1.SelectionLength)
        form.Button1.PerformClick()
        Assert.Equal(2, form.TextBox1.SelectionStart)
        ' Past the last match a message box opens; the queued OK closes it and the selection stays
        ' at 2.
        Answer(DialogResult.OK)
        form.Button1.PerformClick()
        Assert.Equal(2, form.TextBox1.SelectionStart)

        ' Searching back from 2 finds the match at 0. A further backward search has no match and
        ' shows a message box, and the answer records its caption, 後方検索.
        form.Button2.PerformClick()
        Assert.Equal(0, form.TextBox1.SelectionStart)
        Assert.Equal(2, form.TextBox1.SelectionLength)
        Dim caption As String = Nothing
        Answer(Sub(box)
                   caption = box.Text
                   box.DialogResult = DialogResult.OK
               End Sub)
        form.Button2.PerformClick()
        Assert.Equal("後方検索", caption)
        ' Every window that opened took a queued answer, so none went unanswered.
        Assert.Empty(Unexpected)

        form.Button3.PerformClick()
        Assert.False(form.panelFind.Visible)
    End Sub

    <Fact>
    Public Sub ReplaceChangesEveryMatchOnlyAfterYes()
        Dim form = NewForm1()
        form.TextBox1.Text = "a-b-a"
        form.mnuEditReplace.PerformClick()
        Assert.True(form.panelReplace.Visible)
        Assert.False(form.panelFind.Visible)

        ' With no search text, Button4 changes nothing and opens no window, since no answer is
        ' queued and Unexpected stays empty.
        form.Button4.PerformClick()
        Assert.Equal("a-b-a", form.TextBox1.Text)
        Assert.Empty(Unexpected)

        form.TextBox3.Text = "a"
        form.TextBox4.Text = "x"
        ' Replacing asks first: No leaves "a-b-a" as it is, and Yes turns both "a"s into "x" in
        ' one press.
        Answer(DialogResult.No)
        form.Button4.PerformClick()
        Assert.Equal("a-b-a", form.TextBox1.Text)
        Answer(DialogResult.Yes)
        form.Button4.PerformClick()
        Assert.Equal("x-b-x", form.TextBox1.Text)
        Assert.Empty(Unexpected)

        form.Button5.PerformClick()
        Assert.False(form.panelReplace.Visible)
    End Sub

    ''' <summary>
    ''' Two edits give "WMmemo*", not "WMmemo**", because the star is added only when the text first
    ''' changes.
    ''' </summary>
    <Fact>
    Public Sub TitleIsMarkedOnceOnTheFirstChange()
        Dim form = NewForm1()
        Assert.Equal("WMmemo", form.Text)
        form.TextBox1.Text = "a"
        form.TextBox1.Text = "ab"
        Assert.Equal("WMmemo*", form.Text)
        Assert.True(form.isTextChange)
    End Sub

    <Fact>
    Public Sub NewAsksOnlyWhenChangedAndNoKeepsTheText()
        Dim form = NewForm1()
        ' An unchanged text is dropped with no question, since no answer is queued and none is
        ' unexpected.
        form.mnuFileNew.PerformClick()
        Assert.Empty(Unexpected)

        form.TextBox1.Text = "memo"
        ' For a changed text New asks first. No keeps both the text and the star; Yes clears the
        ' text, unmarks the title and names the document 新規.txt.
        Answer(DialogResult.No)
        form.mnuFileNew.PerformClick()
        Assert.Equal("memo", form.TextBox1.Text)
        Assert.Equal("WMmemo*", form.Text)

        Answer(DialogResult.Yes)
        form.mnuFileNew.PerformClick()
        Assert.Equal("", form.TextBox1.Text)
        Assert.Equal("WMmemo", form.Text)
        Assert.Equal("新規.txt", form.Label_Name.Text)
        Assert.False(form.isTextChange)
        Assert.Empty(Unexpected)
    End Sub

    <Fact>
    Public Sub ClosingAChangedTextAsksAndNoKeepsTheWindow()
        Dim form = NewForm1()
        form.TextBox1.Text = "memo"
        Answer(DialogResult.No)
        ' Exit on a changed text also asks. No keeps the form open and undisposed, while Yes to
        ' the question from Close lets it close and be disposed.
        form.mnuExit.PerformClick()
        Assert.False(form.IsDisposed)
        Assert.True(form.Visible)

        Answer(DialogResult.Yes)
        form.Close()
        Assert.True(form.IsDisposed)
        Assert.Empty(Unexpected)
    End Sub
End Class
