''' <summary>
''' Jobs 20 and 21: activation through the licence service, which always refuses, and the update
''' check. The stand-in service listens at the port of the program's Service1 setting.
''' </summary>
Public Class ServiceTests
    <Fact>
    Public Sub ARefusedCodeLeavesTheEditionFree()
        ' LicenceService.exe is started under mono with 8731 as its argument, and its first output
        ' line is awaited so the form starts only once the service is ready.
        Dim service = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LicenceService.exe") & """ 8731") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            service.StandardOutput.ReadLine()
            Dim form = StartForm()
            Click(form, "lblPremiumCode")
            Assert.True(Find(Of Panel)(form, "pnlActivationCode").Visible)
            Find(Of TextBox)(form, "txtActivationCode").Text = "ABCD-1234-EFGH"
            Click(form, "btnOKActivationCode")
            Assert.True(Find(Of Panel)(form, "pnlInvalidCode").Visible)
            Assert.Contains("The code cannot be found or invalid", Find(Of Label)(form, "lblInvalideCodeMessage").Text)
            Assert.True(form.IsFree)
        Finally
            ' Killing and awaiting the service in Finally keeps a failed assertion from leaving it
            ' running and holding the port for the next test.
            service.Kill()
            service.WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub WithNoServiceTheActivationSaysSo()
        Dim form = StartForm()
        Click(form, "lblPremiumCode")
        Find(Of TextBox)(form, "txtActivationCode").Text = "ABCD-1234-EFGH"
        Click(form, "btnOKActivationCode")
        ' With nothing listening, the connection error fills the message box while the code panel
        ' still calls the code invalid, and the edition stays free.
        Assert.True(Find(Of Panel)(form, "pnlMsgBox").Visible)
        Assert.StartsWith("Can't access database for updating", Find(Of TextBox)(form, "txtMsgbox").Text)
        Assert.Contains("This code is invalid", Find(Of Label)(form, "lblInvalideCodeMessage").Text)
        Assert.True(form.IsFree)
    End Sub

    <Fact>
    Public Sub CheckForUpdatesWithoutAConnectionSaysSo()
        Dim form = StartForm()
        ' Without a connection the update check reports through pnlMessage and its body label.
        CType(Member(form, "CheckForUpdatesToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        Assert.True(Find(Of Panel)(form, "pnlMessage").Visible)
        Assert.Contains("No internet connection found", Find(Of Label)(form, "lblBodyMessage").Text)
    End Sub
End Class
