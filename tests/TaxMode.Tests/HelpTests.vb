''' <summary>
''' Job 15: the help buttons and F1 hand the help viewer (MONO_HELP_VIEWER) a page that the build
''' puts beside the program (the program's folder is the test host's here); About shows its panel.
''' </summary>
Public Class HelpTests
    <Fact>
    Public Sub AHelpButtonAndF1HandTheViewerAPageThatExists()
        Dim record = Path.Combine(Path.GetTempPath(), "taxmode-help-viewer.txt")
        Dim viewer = Path.Combine(Path.GetTempPath(), "taxmode-help-viewer.sh")
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" >> " & record & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Dim form = StartForm()
        If File.Exists(record) Then File.Delete(record)
        Click(form, "btnUsingTaxMode")
        AssertViewerGot(record, "TaxModeUsingProgram.htm")
        File.Delete(record)
        Press(form, Keys.F1)
        AssertViewerGot(record, "TaxModeHelp.htm")
    End Sub

    Private Sub AssertViewerGot(record As String, page As String)
        Dim waited = 0
        Do While Not File.Exists(record) AndAlso waited < 100
            Threading.Thread.Sleep(100)
            waited += 1
        Loop
        Assert.EndsWith(page, File.ReadAllText(record).Trim())
        Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, page)), page)
    End Sub

    <Fact>
    Public Sub AboutShowsItsPanel()
        Dim form = StartForm()
        Click(form, "btnAboutTaxMode")
        Assert.True(Find(Of Panel)(form, "pnlAbout").Visible)
        Assert.Contains("Program version 26.02.0001", Find(Of TextBox)(form, "txtAbout2").Text)
        Assert.Contains("FREE STANDARD VERSION", Find(Of TextBox)(form, "txtAbout2").Text)
    End Sub
End Class
