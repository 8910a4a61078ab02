''' <summary>The start, and the settings kept in WMmemo.dat.</summary>
Public Class SettingsTests

    <Fact>
    Public Sub StartOpensTheMainWindowWithTheSavedSettings()
        ' The four settings lines are, in order, encoding, word wrap ("1" is on), zoom code and
        ' simple icons, as the tests below read them back.
        Reset("Unicode", "1", "3", "1")
        Dim seen As String = Nothing
        ' Main runs its own message loop, so the check is done from Idle. It waits until Form1 is
        ' open, records its state once and closes it, which lets Main return.
        Dim look As EventHandler = Sub(sender, e)
                                       Dim main = TryCast(If(Application.OpenForms.Count > 0, Application.OpenForms(0), Nothing), WMmemo.Form1)
                                       If main Is Nothing OrElse seen IsNot Nothing Then Return
                                       seen = String.Join(",", main.Text, main.Label_Name.Text, main.mnuCharUnicode.Checked,
                                                          main.mnuCharShiftjis.Checked, main.TextBox1.WordWrap,
                                                          main.TextBox1.Font.Size, main.mnuDispZoomSelect03.Checked, main.SimpleIcon)
                                       main.Close()
                                   End Sub
        AddHandler Application.Idle, look
        WMmemo.My.MyApplication.Main(New String() {})
        RemoveHandler Application.Idle, look

        ' Zoom code 3 gives 14 points, and a new document is named 新規.txt.
        Assert.Equal("WMmemo,新規.txt,True,False,True,14,True,True", seen)
    End Sub

    <Fact>
    Public Sub FirstRunMakesAnEmptySettingsFileAndUsesTheDefaults()
        Dim form = NewForm1()

        ' There are no settings lines, so Reset deleted WMmemo.dat. The load makes it again,
        ' empty, and the defaults are Shift-JIS, no wrap, 10 points and normal icons.
        Assert.Empty(DatLines())
        Assert.True(form.mnuCharShiftjis.Checked)
        Assert.False(form.mnuCharUnicode.Checked)
        Assert.False(form.TextBox1.WordWrap)
        Assert.Equal(10, form.TextBox1.Font.Size)
        Assert.False(form.SimpleIcon)
    End Sub

    <Fact>
    Public Sub MissingLinesKeepTheDefaultsAndAnUnknownZoomGivesTenPoints()
        ' Zoom code 7 has no item, so the 10 point item is checked; the missing fourth line leaves
        ' simple icons off.
        Dim form = NewForm1("Unicode", "0", "7")

        Assert.True(form.mnuCharUnicode.Checked)
        Assert.Equal(10, form.TextBox1.Font.Size)
        Assert.True(form.mnuDispZoomSelect00.Checked)
        Assert.False(form.mnuDispZoomSelect03.Checked)
        Assert.False(form.mnuListSimpleIcon.Checked)
    End Sub

    <Fact>
    Public Sub EncodingIsSavedAndReadBack()
        Dim form = NewForm1()
        form.mnuCharUnicode.PerformClick()
        Assert.True(form.mnuCharUnicode.Checked)
        Assert.False(form.mnuCharShiftjis.Checked)
        ' Changing one setting writes all four lines, with the others at their defaults.
        Assert.Equal({"Unicode", "0", "0", "0"}, DatLines())

        ' DatLines is read before Reset deletes the file, so the new form starts on the lines just
        ' saved.
        form = NewForm1(DatLines())
        Assert.True(form.mnuCharUnicode.Checked)
        form.mnuCharShiftjis.PerformClick()
        Assert.Equal("shift-jis", DatLines()(0))
        Assert.False(form.mnuCharUnicode.Checked)
    End Sub

    <Fact>
    Public Sub WordWrapIsSavedAndReadBack()
        Dim form = NewForm1()
        form.mnuDispWinUnion.PerformClick()
        Assert.True(form.TextBox1.WordWrap)
        Assert.True(form.mnuDispWinUnion.Checked)
        Assert.Equal("1", DatLines()(1))

        form = NewForm1(DatLines())
        Assert.True(form.TextBox1.WordWrap)
        form.mnuDispWinUnion.PerformClick()
        Assert.False(form.TextBox1.WordWrap)
        Assert.Equal("0", DatLines()(1))
    End Sub

    <Fact>
    Public Sub ZoomIsSavedReadBackAndScaledFromTheDesignersSize()
        Dim form = NewForm1()
        Dim items = {form.mnuDispZoomSelect01, form.mnuDispZoomSelect02, form.mnuDispZoomSelect00,
                     form.mnuDispZoomSelect03, form.mnuDispZoomSelect04}
        ' The zoom codes are not in size order: 0 is the 10 point default, 1 and 2 are smaller,
        ' and 3 and 4 are larger.
        Dim sizes = {6, 8, 10, 14, 18}
        Dim codes = {"1", "2", "0", "3", "4"}
        For i = 0 To 4
            items(i).PerformClick()
            Assert.Equal(sizes(i), form.TextBox1.Font.Size)
            Assert.Equal(codes(i), DatLines()(2))
            ' Exactly one zoom item is checked after each click.
            Assert.Equal(1, items.Count(Function(item) item.Checked))
            Assert.True(items(i).Checked)
        Next

        form = NewForm1(DatLines())
        Assert.Equal(18, form.TextBox1.Font.Size)
        Assert.True(form.mnuDispZoomSelect04.Checked)
        ' Choosing 6 when the font is at 18 points gives 6, so each zoom sets a fixed size rather
        ' than scaling the current one.
        form.mnuDispZoomSelect01.PerformClick()
        Assert.Equal(6, form.TextBox1.Font.Size)
    End Sub

    <Fact>
    Public Sub SimpleIconsAreSavedAndReadBack()
        Dim form = NewForm1()
        form.mnuListSimpleIcon.PerformClick()
        Assert.True(form.SimpleIcon)
        Assert.True(form.mnuListSimpleIcon.Checked)
        Assert.Equal("1", DatLines()(3))

        form = NewForm1(DatLines())
        Assert.True(form.SimpleIcon)
        form.mnuListSimpleIcon.PerformClick()
        Assert.False(form.SimpleIcon)
        Assert.Equal("0", DatLines()(3))
    End Sub

    <Fact>
    Public Sub ASettingsFileThatCannotBeMadeIsReportedAndLoadStopsThere()
        Reset()
        Dim form As WMmemo.Form1 = WMmemo.My.MyProject.Forms.Form1
        ' Pointing datPath into a folder that does not exist means the settings file cannot be
        ' made; the path is set before the load runs.
        form.datPath = IO.Path.Combine(ProgramDir(), "missing", "WMmemo.dat")
        Dim warning As String = Nothing
        Answer(Sub(box)
                   warning = box.Text
                   box.DialogResult = DialogResult.OK
               End Sub)
        ' OnLoad is raised directly, without Show, so only the load runs, and the 注意 box must be
        ' its only window.
        Raise(form, "OnLoad", EventArgs.Empty)

        Assert.Equal("注意", warning)
        Assert.Empty(Unexpected)
    End Sub
End Class
