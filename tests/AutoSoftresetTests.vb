Imports AutoSoftreset

Public Class AutoSoftresetTests
    Inherits Device

    Private Shared ReadOnly Autostart As String = "/windows/autostart/autostart.lnk"
    Private Shared ReadOnly Startup As String = "/windows/startup/autostart.lnk"

    Private Function Open(ParamArray saved As String()) As Form1
        File.Delete(Ini)
        If saved.Length > 0 Then File.WriteAllLines(Ini, saved)
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    ' 24 hours, 60 minutes and the saved time, in the device's language; no ini, no time.
    <Theory>
    <InlineData("de_DE", "Softreset um:", "Beenden", True)>
    <InlineData("en_US", "Softreset at:", "Exit", False)>
    Public Sub OpensWithTheSavedTime(locale As String, label As String, ende As String, saved As Boolean)
        Language(locale)
        Dim f = If(saved, Open("07", "45"), Open())
        Assert.Equal(24, f.ComboBox2.Items.Count)
        Assert.Equal(60, f.ComboBox1.Items.Count)
        Assert.Equal("23", f.ComboBox2.Items(23))
        Assert.Equal("09", f.ComboBox1.Items(9))
        Assert.Equal(If(saved, "07:45", ":"), f.ComboBox2.Text & ":" & f.ComboBox1.Text)
        Assert.Equal(label, f.Label3.Text)
        Assert.Equal(ende, f.MenuItem3.Text)
        f.Close()
    End Sub

    ' Picking a minute saves hour and minute at once.
    <Fact>
    Public Sub PickingAMinuteSaves()
        Dim f = Open("07", "45")
        f.ComboBox2.SelectedIndex = 8
        f.ComboBox1.SelectedIndex = 10
        Assert.Equal({"08", "10"}, File.ReadAllLines(Ini))
        f.Close()
    End Sub

    ' Start beeps, registers SoftStart.exe for the time's next run (today, or tomorrow once
    ' it has passed), saves, writes both shortcuts, closes.
    <Theory>
    <InlineData(2)>
    <InlineData(-2)>
    Public Sub StartRegistersSavesAndWritesShortcuts(minutes As Integer)
        Directory.CreateDirectory(Path.GetDirectoryName(Autostart))
        Directory.CreateDirectory(Path.GetDirectoryName(Startup))
        Dim chosen = Date.Now.AddMinutes(minutes)
        chosen = chosen.Date.AddHours(chosen.Hour).AddMinutes(chosen.Minute)
        Dim expected = If(chosen > Date.Now, chosen, chosen.AddDays(1))
        Dim f = Open("07", "45")
        f.ComboBox2.SelectedIndex = chosen.Hour
        f.ComboBox1.SelectedIndex = chosen.Minute
        f.MenuItem4.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.Contains("PlaySound " & Device.Folder & "\piep.wav", Log())
        Assert.Equal(App & vbTab & expected.ToString("yyyy-MM-dd HH:mm:ss") & vbLf, Schedule())
        Assert.Equal({chosen.ToString("HH"), chosen.ToString("mm")}, File.ReadAllLines(Ini))
        Dim target = Device.Folder & "\autostart.exe"
        Dim line = (target.Length + 2) & "#""" & target & """"
        Assert.Equal({line}, File.ReadAllLines(Autostart))
        Assert.Equal({line}, File.ReadAllLines(Startup))
    End Sub

    ' With no hour chosen, Start registers nothing and the window stays open.
    <Fact>
    Public Sub StartWithoutAnHourDoesNothing()
        Dim f = Open()
        f.ComboBox1.SelectedIndex = 2
        f.MenuItem4.PerformClick()
        Assert.False(f.IsDisposed)
        Assert.Equal("", Schedule())
        f.Close()
    End Sub

    ' Menu > Test plays the shutdown sound and soft-resets the device.
    <Fact>
    Public Sub TestResetsTheDevice()
        Dim f = Open("07", "45")
        f.MenuItem6.PerformClick()
        Assert.Matches("PlaySound .*herunterfahren\.wav\nKernelIoControl IOCTL_HAL_REBOOT", Log())
        f.Close()
    End Sub

    ' Menu > Info shows the version, in the device's language.
    <Theory>
    <InlineData("de_DE", "Berlin (Deutschland)")>
    <InlineData("en_US", "Berlin (Germany)")>
    Public Sub InfoShowsTheVersion(locale As String, place As String)
        Language(locale)
        Dim f = Open("07", "45")
        Dim text = ClickAndCloseBox(f.MenuItem8)
        Assert.Contains("Version: 1.5", text)
        Assert.Contains(place, text)
        f.Close()
    End Sub

    ' Disabling clears the registration and the shortcuts and says so.
    <Fact>
    Public Sub DisableClearsRegistrationAndShortcuts()
        Directory.CreateDirectory(Path.GetDirectoryName(Autostart))
        Directory.CreateDirectory(Path.GetDirectoryName(Startup))
        Open("07", "45").MenuItem4.PerformClick()
        Assert.True(File.Exists(Autostart))
        Language("de_DE")
        Dim f = Open("07", "45")
        Assert.Equal("Der Timer wurde deaktiviert.", ClickAndCloseBox(f.MenuItem2))
        Assert.Equal("", Schedule())
        Assert.False(File.Exists(Autostart))
        Assert.False(File.Exists(Startup))
        f.Close()
    End Sub

    ' Exit saves hour and minute, though only a minute change saves at once.
    <Fact>
    Public Sub ExitSavesAndCloses()
        Dim f = Open("07", "45")
        f.ComboBox2.SelectedIndex = 9
        f.MenuItem3.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.Equal({"09", "45"}, File.ReadAllLines(Ini))
    End Sub
End Class
