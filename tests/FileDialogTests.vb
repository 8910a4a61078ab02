''' <summary>
''' Opening, saving, the encodings and the simple icons through the Open and Save dialogs, in a
''' folder made under the device's \My Documents.
''' </summary>
Public Class FileDialogTests
    Const Folder As String = "\My Documents\wmtest"
    ReadOnly ShiftJisA As Byte() = {&H82, &HA0}
    ReadOnly UnicodeA As Byte() = {&HFF, &HFE, &H42, &H30}

    ''' <summary>
    ''' xUnit runs the constructor for every test, so this folder is rebuilt each time and files one
    ''' test writes never reach the next.
    ''' </summary>
    Public Sub New()
        If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
        IO.Directory.CreateDirectory(Folder & "\d1")
        ' New Byte(511) holds 512 bytes because the bound is the last index. The sizes 512, 1536,
        ' 204800 and 1 are listed as 512B, 1.5KB (1536/1024), 200KB (204800/1024) and 1B.
        IO.File.WriteAllBytes(Folder & "\a.txt", New Byte(511) {})
        IO.File.WriteAllBytes(Folder & "\b.txt", New Byte(1535) {})
        IO.File.WriteAllBytes(Folder & "\c.txt", New Byte(204799) {})
        IO.File.WriteAllBytes(Folder & "\e.log", New Byte(0) {})
    End Sub

    ''' <summary>Opens a dialog from the menu item and lets the user work in it.</summary>
    Private Shared Sub InDialog(Of T As Form)(ByVal menu As MenuItem, ByVal work As Action(Of T))
        ' The action runs while the dialog is modal. A window of another type fails the cast,
        ' which the idle handler records in Unexpected, so the check after the click catches it.
        Answer(Sub(d) work(DirectCast(d, T)))
        menu.PerformClick()
        Assert.Empty(Unexpected)
    End Sub

    <Fact>
    Public Sub OpenListsFoldersThenFilesOfTheChosenTypeWithTheirSizes()
        Dim form = NewForm1()
        Dim txt As String() = Nothing, all As String() = Nothing, dir As String = Nothing
        InDialog(Of WMmemo.NewOpenFileDialog)(form.mnuFileOpen,
            Sub(d)
                ' The dialog opens where wmtest is listed, and activating that folder row enters
                ' it.
                Activate(d.ListView_file, "wmtest")
                dir = d.TextBox_dir.Text
                txt = Rows(d.ListView_file)
                ' Kind index 0 lists only .txt files; index 1 adds e.log, and folders still come
                ' first.
                d.ComboBox_kind.SelectedIndex = 1
                all = Rows(d.ListView_file)
                d.DialogResult = DialogResult.OK
            End Sub)

        Assert.Equal(Folder, dir)
        Assert.Equal({"d1|フォルダ|", "a.txt|txt|512B", "b.txt|txt|1.5KB", "c.txt|txt|200KB"}, txt)
        Assert.Equal({"d1|フォルダ|", "a.txt|txt|512B", "b.txt|txt|1.5KB", "c.txt|txt|200KB", "e.log|log|1B"}, all)
        Assert.Equal(1, form.Filter_SelectNo)
    End Sub

    <Fact>
    Public Sub ColumnClickResortsAndFlipsFoldersAndFilesAndUpGoesUp()
        Dim form = NewForm1()
        Dim bySize As String() = Nothing, byName As String() = Nothing, up As String = Nothing
        Dim upRows As String() = Nothing
        InDialog(Of WMmemo.NewOpenFileDialog)(form.mnuFileOpen,
            Sub(d)
                Activate(d.ListView_file, "wmtest")
                ' Column 3 is the size column that Rows reads. The expected order puts the largest
                ' file first and the folder, which has no size, last; a click on the name column
                ' then gives folders first with names ascending.
                Raise(d.ListView_file, "OnColumnClick", New ColumnClickEventArgs(3))
                bySize = Names(d.ListView_file)
                Raise(d.ListView_file, "OnColumnClick", New ColumnClickEventArgs(0))
                byName = Names(d.ListView_file)
                ' Up moves to the parent, \My Documents, which lists wmtest again.
                d.mnuUp.PerformClick()
                up = d.TextBox_dir.Text
                upRows = Names(d.ListView_file)
                d.DialogResult = DialogResult.OK
            End Sub)

        Assert.Equal({"c.txt", "b.txt", "a.txt", "d1"}, bySize)
        Assert.Equal({"d1", "a.txt", "b.txt", "c.txt"}, byName)
        Assert.Equal("\My Documents", up)
        Assert.Contains("wmtest", upRows)
    End Sub

    <Fact>
    Public Sub OpenReadsTheFileInTheChosenEncodingAfterAskingForAChangedText()
        IO.File.WriteAllBytes(Folder & "\sj.txt", ShiftJisA)
        IO.File.WriteAllBytes(Folder & "\uni.txt", {&H42, &H30})
        Dim form = NewForm1()
        form.TextBox1.Text = "memo"
        ' No to the changed-text question keeps the text and opens no dialog.
        Answer(DialogResult.No)
        form.mnuFileOpen.PerformClick()
        Assert.Equal("memo", form.TextBox1.Text)

        ' Answers are used in queue order: Yes goes to the question, and the queued action goes to
        ' the dialog that follows.
        Answer(DialogResult.Yes)
        InDialog(Of WMmemo.NewOpenFileDialog)(form.mnuFileOpen,
            Sub(d)
                Activate(d.ListView_file, "wmtest")
                ' Activating a file row opens the file and closes the dialog without a
                ' DialogResult being set; the title loses its star.
                Activate(d.ListView_file, "sj.txt")
            End Sub)
        Assert.Equal("あ", form.TextBox1.Text)
        Assert.Equal("sj.txt", form.Label_Name.Text)
        Assert.Equal("WMmemo", form.Text)

        form.mnuCharUnicode.PerformClick()
        ' The dialog reopens in wmtest, since uni.txt is activated without entering the folder. No
        ' question comes first because the text is unchanged after opening; a question would take
        ' the dialog action and fail its cast.
        InDialog(Of WMmemo.NewOpenFileDialog)(form.mnuFileOpen, Sub(d) Activate(d.ListView_file, "uni.txt"))
        ' uni.txt lacks the two leading bytes that UnicodeA has, yet under Unicode it reads as the
        ' same text.
        Assert.Equal("あ", form.TextBox1.Text)
        Assert.Equal("uni.txt", form.Label_Name.Text)
    End Sub

    <Fact>
    Public Sub SaveAddsTheExtensionAndWritesInTheChosenEncoding()
        Dim form = NewForm1()
        form.TextBox1.Text = "あ"
        Dim listed As String() = Nothing
        InDialog(Of WMmemo.NewSaveFileDialog)(form.mnuFileSave,
            Sub(d)
                Activate(d.ListView_file, "wmtest")
                listed = Rows(d.ListView_file)
                d.TextBox_name.Text = "note"
                ' Saving "note" under kind 0 appends .txt, and with the default encoding it writes
                ' exactly ShiftJisA.
                d.mnuSave.PerformClick()
            End Sub)
        Assert.Equal({"d1|フォルダ|", "a.txt|txt|512B", "b.txt|txt|1.5KB", "c.txt|txt|200KB"}, listed)
        Assert.Equal(ShiftJisA, IO.File.ReadAllBytes(Folder & "\note.txt"))
        Assert.Equal("note.txt", form.Label_Name.Text)
        Assert.Equal("WMmemo", form.Text)

        form.mnuCharUnicode.PerformClick()
        InDialog(Of WMmemo.NewSaveFileDialog)(form.mnuFileSave,
            Sub(d)
                ' A name that already ends in .txt is written as it is, as the read of uni.txt
                ' shows.
                d.TextBox_name.Text = "uni.txt"
                d.mnuSave.PerformClick()
            End Sub)
        Assert.Equal(UnicodeA, IO.File.ReadAllBytes(Folder & "\uni.txt"))
    End Sub

    <Fact>
    Public Sub SaveAsksBeforeReplacingAFileAndNoKeepsIt()
        Dim form = NewForm1()
        form.TextBox1.Text = "new"
        Dim question As String = Nothing, keptLength As Long
        InDialog(Of WMmemo.NewSaveFileDialog)(form.mnuFileSave,
            Sub(d)
                Activate(d.ListView_file, "wmtest")
                Answer(Sub(box)
                           question = box.Text
                           box.DialogResult = DialogResult.No
                       End Sub)
                ' Activating an existing file asks 保存 before replacing it; No leaves its 512 bytes
                ' and keeps the dialog open.
                Activate(d.ListView_file, "a.txt")
                keptLength = New IO.FileInfo(Folder & "\a.txt").Length

                ' Enter in the dialog, with the name box focused, then saves, and the queued Yes
                ' allows a.txt to be replaced with "new".
                Answer(DialogResult.Yes)
                d.TextBox_name.Focus()
                Raise(d, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            End Sub)

        Assert.Equal("保存", question)
        Assert.Equal(512, keptLength)
        Assert.Equal("new", IO.File.ReadAllText(Folder & "\a.txt"))
        Assert.Equal("a.txt", form.Label_Name.Text)
    End Sub

    <Fact>
    Public Sub SimpleIconsListWithThePlainIcons()
        ' The fourth settings line, "1", turns simple icons on: the list uses ImageList2, with
        ' index 0 for the folder and 1 for each file.
        Dim form = NewForm1("shift-jis", "0", "0", "1")
        Dim simple As Boolean, indexes As Integer() = Nothing
        InDialog(Of WMmemo.NewOpenFileDialog)(form.mnuFileOpen,
            Sub(d)
                Activate(d.ListView_file, "wmtest")
                simple = d.ListView_file.SmallImageList Is d.ImageList2
                indexes = d.ListView_file.Items.Cast(Of ListViewItem).Select(Function(i) i.ImageIndex).ToArray()
                d.DialogResult = DialogResult.OK
            End Sub)
        Assert.True(simple)
        Assert.Equal({0, 1, 1, 1}, indexes)

        ' With simple icons off, ImageList1 holds four images here, the folder is at 0, and each
        ' of the four rows has a different index.
        form.mnuListSimpleIcon.PerformClick()
        Dim icons As Integer
        InDialog(Of WMmemo.NewOpenFileDialog)(form.mnuFileOpen,
            Sub(d)
                Activate(d.ListView_file, "wmtest")
                simple = d.ListView_file.SmallImageList Is d.ImageList2
                icons = d.ImageList1.Images.Count
                indexes = d.ListView_file.Items.Cast(Of ListViewItem).Select(Function(i) i.ImageIndex).ToArray()
                d.DialogResult = DialogResult.OK
            End Sub)
        Assert.False(simple)
        Assert.Equal(4, icons)
        Assert.Equal(0, indexes(0))
        Assert.Equal({0, 1, 2, 3}, indexes.OrderBy(Function(i) i))
    End Sub

    <Fact>
    Public Sub SaveThatCannotWriteSaysSoAndKeepsTheDocumentsName()
        Dim form = NewForm1()
        Dim warning As String = Nothing
        InDialog(Of WMmemo.NewSaveFileDialog)(form.mnuFileSave,
            Sub(d)
                Activate(d.ListView_file, "wmtest")
                ' Kind index 1 with the name of the folder d1 gives a save that cannot be written;
                ' the 注意 box is shown and the document keeps the name 新規.txt.
                d.ComboBox_kind.SelectedIndex = 1
                d.TextBox_name.Text = "d1"
                Answer(Sub(box)
                           warning = box.Text
                           box.DialogResult = DialogResult.OK
                       End Sub)
                d.mnuSave.PerformClick()
            End Sub)

        Assert.Equal("注意", warning)
        Assert.Equal("新規.txt", form.Label_Name.Text)
    End Sub

    <Fact>
    Public Sub ASaveDialogMadeApartFromTheProgramsSortsByItsOwnColumn()
        ' Reset with no lines clears the default forms, so this dialog is a separate instance and
        ' not one that Form1 opens.
        Reset()
        Dim dialog As New WMmemo.NewSaveFileDialog
        ' With FileName set to the folder, the dialog lists all five of its entries, e.log
        ' included.
        dialog.FileName = Folder
        Dim byName As String() = Nothing
        Answer(Sub(d)
                   Raise(dialog.ListView_file, "OnColumnClick", New ColumnClickEventArgs(0))
                   byName = Names(dialog.ListView_file)
                   d.DialogResult = DialogResult.OK
               End Sub)
        dialog.ShowDialog()

        Assert.Empty(Unexpected)
        ' One click on the name column gives the names in descending order with the folder last.
        Assert.Equal({"e.log", "c.txt", "b.txt", "a.txt", "d1"}, byName)
    End Sub
End Class
