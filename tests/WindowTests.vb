''' <summary>The buttons of the main window: status, about, tray, help and dial-up.</summary>
Public Class WindowTests
    Inherits FormTest

    <Fact>
    Public Sub StatusWritesItsLineOnlyOnce()
        Run("Button3_Click")
        ' A repeated status is not written again, so two presses leave one "Status Test..." line.
        Run("Button3_Click")
        Assert.Equal(1, Count("Status Test..."))
    End Sub

    <Fact>
    Public Sub AboutShowsItsMessage()
        Assert.Equal("About VPNetMon", Answering(Sub() Run("Button1_Click_1")))
    End Sub

    <Fact>
    Public Sub TrayHidesTheWindowAndTakesTheIconFile()
        Dim icon = IO.Path.Combine(Application.StartupPath, "VPNetMon7_32.ico")
        ' Button7_Click loads the icon from the startup folder, so a copy is put there and deleted
        ' afterwards.
        IO.File.Copy("VPNetMon7_32.ico", icon, True)
        Dim designed = F.NotifyIcon1.Icon
        Try
            Run("Button7_Click")
            Assert.False(F.Visible Or F.ShowInTaskbar)
            Assert.True(F.NotifyIcon1.Visible)
            Assert.NotSame(designed, F.NotifyIcon1.Icon)
            Assert.Equal(32, F.NotifyIcon1.Icon.Width)
        Finally
            ' The tray icon is hidden again so it does not outlast the test.
            F.NotifyIcon1.Visible = False
            IO.File.Delete(icon)
        End Try
    End Sub

    <Fact>
    Public Sub HelpShowsForm2WithTheHelpPage()
        ' My.Forms gives the default Form2 instance, the one the help button shows.
        Dim help = VPNetMon.My.MyProject.Forms.Form2
        Try
            Run("Button5_Click_1")
            Assert.True(help.Visible)
            ' Mono has no browser engine here, so the page it is sent to cannot be read back
            Assert.True(IO.File.Exists("help/help.htm"))
        Finally
            help.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DialUpAndTheOneTimeAutoDial()
        Run("Button2_Click")
        Assert.Equal(1, Count("Dial Up ok..."))
        F.RichTextBox1.Text = ""
        ' Clearing old_Status lets the same "Dial Up ok..." line be written again.
        Field("old_Status") = ""
        F.Timer2.Enabled = True
        Run("Timer2_Tick")
        Assert.Equal(1, Count("Dial Up ok..."))
        ' Timer2 dials only once. After its tick it must be off, with Site Nothing.
        Assert.False(F.Timer2.Enabled)
        Assert.Null(F.Timer2.Site)
    End Sub
End Class
