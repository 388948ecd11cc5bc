Imports SoftStart

Public Class SoftStartTests
    Inherits Device

    Private Function Open(target As Date) As Form1
        File.WriteAllLines(Ini, {target.ToString("HH"), target.ToString("mm")})
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    ' A time still to come today is shown and registered for today, one gone for tomorrow.
    <Theory>
    <InlineData(2, "de_DE", "Aktuell:")>
    <InlineData(-2, "en_US", "Actual:")>
    Public Sub NextRunIsTheNextTimeOfDay(minutes As Integer, locale As String, label As String)
        Language(locale)
        Dim target = Date.Now.AddMinutes(minutes)
        target = target.Date.AddHours(target.Hour).AddMinutes(target.Minute)
        Dim expected = If(target > Date.Now, target, target.AddDays(1))
        Dim f = Open(target)
        Dim lines = f.Label3.Text.Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal(label, lines(0).Trim())
        Assert.Equal(expected, CDate(lines(1)))
        Assert.Equal(App & vbTab & expected.ToString("yyyy-MM-dd HH:mm:ss") & vbLf, Schedule())
        f.Close()
        f.Timer2.Enabled = False
    End Sub

    ' The countdown runs 5 to 0, then the device is soft-reset and the window closes.
    <Fact>
    Public Sub CountdownEndsInSoftReset()
        Dim f = Open(Date.Now.AddHours(1))
        Dim shown As New List(Of String)
        AddHandler f.Label4.TextChanged, Sub() shown.Add(f.Label4.Text)
        Pump(10, Function() f.IsDisposed)
        Assert.True(f.IsDisposed)
        Assert.Equal({"4", "3", "2", "1", "0"}, shown.Take(5))
        Assert.Matches("PlaySound .*herunterfahren\.wav\nKernelIoControl IOCTL_HAL_REBOOT", Log())
    End Sub

    ' Cancel during the countdown closes the window with no reset.
    <Fact>
    Public Sub CancelClosesWithoutReset()
        Dim f = Open(Date.Now.AddHours(1))
        Pump(1.5)
        f.MenuItem1.PerformClick()
        Assert.True(f.IsDisposed)
        ' The program ends with its window; here the test stops the window's timer in its place.
        f.Timer2.Enabled = False
        Assert.DoesNotContain("REBOOT", Log())
    End Sub
End Class
