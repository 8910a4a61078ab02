''' <summary>The help page and the version screen.</summary>
Public Class HelpTests

    <Fact>
    Public Sub ContentsOpensHelpOnThePageBesideTheProgram()
        Dim form = NewForm1()
        Dim opened As String = Nothing
        ' The answer records the modal window's type and caption, then closes the window so that
        ' PerformClick returns.
        Answer(Sub(d)
                   opened = d.GetType().Name & "|" & d.Text
                   d.Close()
               End Sub)
        form.mnuHelpContents.PerformClick()

        Assert.Equal("Help|WMmemo", opened)
        Assert.Empty(Unexpected)
        ' The help page is WMmemo.html in the program's folder, and the file must exist there.
        Assert.Equal(ProgramDir() & "\WMmemo.html", form.helpFileName)
        Assert.True(IO.File.Exists(form.helpFileName))
    End Sub

    <Fact>
    Public Sub VersionShowsAboutWithTheProgramsNameAndVersion()
        Dim form = NewForm1()
        Dim shown As String = Nothing
        Answer(Sub(d)
                   Dim about = DirectCast(d, WMmemo.About)
                   shown = about.Text & "|" & about.Label_Name.Text & "|" & about.Label_Version.Text
                   d.Close()
               End Sub)
        form.mnuHelpAbout.PerformClick()

        ' The name and version come from Form1's assembly, which is the one About reads with
        ' GetExecutingAssembly.
        Assert.Equal("WMmemo|WMmemo|Version " & GetType(WMmemo.Form1).Assembly.GetName().Version.ToString, shown)
        Assert.Empty(Unexpected)
    End Sub
End Class
