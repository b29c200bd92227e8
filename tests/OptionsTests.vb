''' <summary>vpnetmon.ini, the options panel and its boxes.</summary>
Public Class OptionsTests
    Inherits FormTest

    <Fact>
    Public Sub MissingIniIsCreatedWithDefaults()
        ' The harness deletes vpnetmon.ini, so reading it creates the file with defaults.
        Run("vpnetmon_ini_auslesen")
        ' By position the defaults are: paths 1–3, then control 1–3, auto 1–3, CheckBox7 and
        ' CheckBox8 as 0. Then comes VPN IP Start 83, then the three times of 1000.
        Assert.Equal({DefaultPath, DefaultPath, DefaultPath, "0", "0", "0", "0", "0", "0", "0", "0", "83", "1000", "1000", "1000"}, IO.File.ReadAllLines(Ini))
        Assert.Equal(DefaultPath, F.TextBox4.Text)
        Assert.False(F.CheckBox1.Checked)
        Assert.Equal({83D, 1000D}, {F.NumericUpDown1.Value, F.NumericUpDown2.Value})
    End Sub

    <Fact>
    Public Sub IniIsReadByPositionAndControlKeptOnlyForExistingPaths()
        Dim app = MakeApp("Reader")
        ' The reader's order is: paths, control 1–3, auto 1–3, CheckBox7, CheckBox8, VPN IP Start,
        ' then NumericUpDown2 to 4.
        LoadIni(app, Missing, Missing, True, True, False, True, True, False, True, True, 10, 1500, 2000, 2500)
        Assert.Equal({app, Missing}, {F.TextBox4.Text, F.TextBox5.Text})
        Assert.True(F.CheckBox1.Checked And F.CheckBox4.Checked And F.Button4.Enabled)
        ' A controlled application's button carries an image and no text.
        Assert.NotNull(F.Button4.Image)
        Assert.Equal("", F.Button4.Text)
        ' path 2 does not exist: its control and auto are dropped
        Assert.False(F.CheckBox2.Checked Or F.CheckBox5.Checked Or F.Button12.Enabled)
        Assert.False(Field("control2"))
        ' paranoia is set before the shutdown times, so the times from the file stay
        Assert.True(F.CheckBox7.Checked And F.CheckBox8.Checked)
        ' The 100 ms interval comes with CheckBox7. Without it the interval is 500 ms.
        Assert.Equal(100, F.Timer1.Interval)
        Assert.Equal({10D, 1500D, 2000D, 2500D}, {F.NumericUpDown1.Value, F.NumericUpDown2.Value, F.NumericUpDown3.Value, F.NumericUpDown4.Value})
    End Sub

    <Fact>
    Public Sub SaveWritesTheOptionsInTheOrderTheReaderReads()
        Dim app = MakeApp("Saver")
        Run("vpnetmon_ini_auslesen")
        F.TextBox4.Text = app
        F.CheckBox1.Checked = True
        F.CheckBox4.Checked = True
        F.CheckBox8.Checked = True
        F.NumericUpDown1.Value = 10
        F.NumericUpDown2.Value = 2500
        ' Button9_Click writes flags as True or False, while the created defaults hold 0. The
        ' reader takes both.
        Run("Button9_Click")
        Assert.Equal({app, DefaultPath, DefaultPath, "True", "False", "False", "True", "False", "False", "False", "True", "10", "2500", "1000", "1000"}, IO.File.ReadAllLines(Ini))
        ' Saving also refreshes the buttons. Controlled application 1 gets its image, and
        ' uncontrolled application 2 keeps "A2" with no image.
        Assert.Equal({"", "A2"}, {F.Button4.Text, F.Button12.Text})
        Assert.NotNull(F.Button4.Image)
        Assert.Null(F.Button12.Image)
        F.TextBox4.Text = ""
        F.CheckBox4.Checked = False
        ' The edits were cleared, and reading again restores the saved values, so save and read
        ' agree by position.
        Run("vpnetmon_ini_auslesen")
        Assert.Equal(app, F.TextBox4.Text)
        Assert.True(F.CheckBox4.Checked And F.CheckBox8.Checked)
        Assert.Equal(2500D, F.NumericUpDown2.Value)
    End Sub

    <Fact>
    Public Sub ClosingTheOptionsDropsUnsavedEdits()
        Run("vpnetmon_ini_auslesen")
        ' Button8_Click toggles the options panel by resizing the window: 348 high with "No Opt",
        ' and 213 high with "Opt".
        Run("Button8_Click")
        Assert.Equal({348, "No Opt"}, {F.Height, F.Button8.Text})
        F.TextBox4.Text = "edited"
        F.CheckBox8.Checked = True
        F.NumericUpDown1.Value = 10
        ' Closing without Button9_Click brings back the loaded values, so none of the three edits
        ' survives.
        Run("Button8_Click")
        Assert.Equal({213, "Opt"}, {F.Height, F.Button8.Text})
        Assert.Equal(DefaultPath, F.TextBox4.Text)
        Assert.False(F.CheckBox8.Checked)
        Assert.Equal(83D, F.NumericUpDown1.Value)
    End Sub

    <Fact>
    Public Sub BrowseCopiesTheChosenFileIntoItsTextBox()
        ' Each browse button is paired with the path box it must fill.
        Dim rows As (Browse As String, Box As TextBox)() = {("Button6_Click", F.TextBox4), ("Button10_Click", F.TextBox5), ("Button11_Click", F.TextBox6)}
        For Each row In rows
            Dim chosen = "/tmp/vpnetmon-tests/" & row.Browse & ".exe"
            IO.Directory.CreateDirectory("/tmp/vpnetmon-tests")
            ' By default an open file dialog only accepts an existing file, so an empty one is
            ' written.
            IO.File.WriteAllText(chosen, "")
            ' Answering picks the file and closes the dialog. The titles show that only the
            ' "Application Path" dialog opened.
            Dim titles = Answering(Sub() Run(row.Browse), Sub(dialog) ChooseFile(dialog, chosen))
            Assert.Equal("Application Path", titles)
            Assert.Equal(chosen, row.Box.Text)
        Next
    End Sub

    ''' <summary>Types a file name into the open file dialog and presses its Open button.</summary>
    Private Shared Sub ChooseFile(dialog As Form, file As String)
        Dim all = Descendants(dialog)
        ' The editable combo box is the dialog's file name field. "&" is removed because a
        ' button's text may carry an access key marker.
        all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
        all.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
    End Sub

    ''' <summary>
    ''' The control tree is walked depth first, each child before its own children, so nested dialog
    ''' fields are found.
    ''' </summary>
    Private Shared Function Descendants(c As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            list.AddRange(Descendants(child))
        Next
        Return list
    End Function

    <Fact>
    Public Sub ControlNeedsAnExistingFileAndAutoNeedsControl()
        Dim app = MakeApp("Boxes")
        Dim rows As (Path As TextBox, Control As CheckBox, Auto As CheckBox, N As Integer, A As Integer)() =
            {(F.TextBox4, F.CheckBox1, F.CheckBox4, 1, 4), (F.TextBox5, F.CheckBox2, F.CheckBox5, 2, 5), (F.TextBox6, F.CheckBox3, F.CheckBox6, 3, 6)}
        For Each row In rows
            ' The handlers are named by number: 1–3 for control and 4–6 for auto.
            Dim clickControl = Sub() Run("CheckBox" & row.N & "_clicked")
            Dim clickAuto = Sub() Run("CheckBox" & row.A & "_clicked")
            row.Path.Text = Missing
            row.Control.Checked = True
            ' Control with a path that does not exist gives one "Warning" window and leaves the
            ' box unchecked.
            Assert.Equal("Warning", Answering(clickControl))
            Assert.False(row.Control.Checked)
            row.Auto.Checked = True
            Assert.Equal("Warning", Answering(clickAuto))
            Assert.False(row.Auto.Checked)
            row.Path.Text = app
            row.Control.Checked = True
            row.Auto.Checked = True
            ' With an existing file, both clicks pass without any window, so the joined titles are
            ' empty.
            Assert.Equal("", Answering(Sub()
                                           clickControl()
                                           clickAuto()
                                       End Sub))
            Assert.True(row.Control.Checked And row.Auto.Checked)
            row.Control.Checked = False
            ' Unchecking control also clears auto, because auto needs control.
            clickControl()
            Assert.False(row.Auto.Checked)
        Next
    End Sub

    <Fact>
    Public Sub ParanoiaModeSetsFastTicksAndZeroShutdownTimes()
        Run("vpnetmon_ini_auslesen")
        ' Setting Checked alone, without a click, changes the interval and the three times at
        ' once.
        F.CheckBox7.Checked = True
        Assert.Equal(100, F.Timer1.Interval)
        Assert.Equal({0D, 0D, 0D}, {F.NumericUpDown2.Value, F.NumericUpDown3.Value, F.NumericUpDown4.Value})
        F.CheckBox7.Checked = False
        Assert.Equal(500, F.Timer1.Interval)
        ' Turning it off gives 500 ms and 2000 for each time, not the 1000 loaded. The field
        ' softshutdowntime1 takes 2000 too.
        Assert.Equal({2000D, 2000D, 2000D}, {F.NumericUpDown2.Value, F.NumericUpDown3.Value, F.NumericUpDown4.Value})
        Assert.Equal(2000, Field("softshutdowntime1"))
    End Sub
End Class
