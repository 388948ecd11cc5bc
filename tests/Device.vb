''' <summary>
''' What the tests share: a fresh current folder for the stand-ins' device.log and schedule.txt,
''' the programs' folder with autosoftreset.ini, the device language, and the message loop.
''' </summary>
Public Class Device
    Public Shared ReadOnly Folder As String = Path.GetDirectoryName(GetType(SoftStart.MainModule).Assembly.Location)
    Public Shared ReadOnly Ini As String = Path.Combine(Folder, "autosoftreset.ini")
    Public Shared ReadOnly App As String = Folder & "\SoftStart.exe"

    Public Sub New()
        Dim work = Path.Combine(Path.GetTempPath(), "softreset-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        Environment.CurrentDirectory = work
        Language("C")
    End Sub

    Public Shared Sub Language(locale As String)
        Environment.SetEnvironmentVariable("LC_ALL", locale)
    End Sub

    Public Shared Function Log() As String
        Return If(File.Exists("device.log"), File.ReadAllText("device.log"), "")
    End Function

    Public Shared Function Schedule() As String
        Return If(File.Exists("schedule.txt"), File.ReadAllText("schedule.txt"), "")
    End Function

    ''' <summary>Runs the message loop until done() holds or the seconds are over.</summary>
    Public Shared Sub Pump(seconds As Double, Optional done As Func(Of Boolean) = Nothing)
        Dim ende = Date.Now.AddSeconds(seconds)
        While Date.Now < ende AndAlso (done Is Nothing OrElse Not done())
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Clicks the item and closes the message box it shows; returns the box's text.</summary>
    Public Shared Function ClickAndCloseBox(item As MenuItem) As String
        Dim text As String = Nothing
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms
                                        If box.GetType().Name = "MessageBoxForm" Then
                                            text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
                                            closer.Stop()
                                            box.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        item.PerformClick()
        closer.Dispose()
        Return text
    End Function
End Class
