''' <summary>
''' A window that reads a target hour and minute from autosoftreset.ini, shows the next time that
''' falls on them, and passes that moment with the path of SoftStart.exe to ProgrammTimeStart. It
''' then counts down on Timer2, plays a sound, calls SoftReset and closes, unless the menu item
''' closes it first. Load must run lesen2 before checktime, because checktime formats the shared hh
''' and mm.
''' </summary>
Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Shared Sub Main()
        Application.Run(New Form1())
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Pfad = apath()
        ' Window width is the panel width plus its left margin on both sides, and height equals
        ' width. For example, a panel 200 wide at left 10 gives a 220 by 220 window.
        Me.Width = Panel1.Width + Panel1.Left * 2
        Me.Height = Me.Width
        center(Me)

        ' Tick count for the countdown: the label shows 4, 3, 2, 1, 0, and the sixth tick reaches
        ' -1 and triggers the reset.
        nn = 5

        initsprache()
        lesen2()
        checktime()
    End Sub


    Public Sub initsprache()
        readSprache()
        ' German text is the default, and Sprache = 1 switches to English. checktime prefixes this
        ' text to the time shown in Label3.
        aktuell = "Aktuell: " & vbCrLf
        If Sprache = 1 Then
            MenuItem1.Text = "Cancel"
            aktuell = "Actual: " & vbCrLf
        End If
    End Sub
    Public Sub checktime()
        On Error Resume Next
        Dim t, zeit1, zeit2
        zeit1 = FormatDateTime(Now, DateFormat.ShortDate) & " " & FormatDateTime(hh & ":" & mm & ":00", DateFormat.LongTime)
        zeit2 = FormatDateTime(DateAdd(DateInterval.Day, 1, Now), DateFormat.ShortDate) & " " & FormatDateTime(hh & ":" & mm & ":00", DateFormat.LongTime)

        ' Seconds since today's target time. If it is zero or positive, today's time has come,
        ' so tomorrow's is scheduled. Example: target 03:30 at 10:00 gives a positive t, so it
        ' schedules tomorrow at 03:30.
        t = DateDiff(DateInterval.Second, CDate(zeit1), Now)
        If t >= 0 Then
            Label3.Text = aktuell & zeit2
            ' Day, Month and the other parts are parsed back out of the formatted string zeit2.
            ProgrammTimeStart(Pfad & "SoftStart.exe", DateAndTime.Day(zeit2), DateAndTime.Month(zeit2), DateAndTime.Year(zeit2), DateAndTime.Hour(zeit2), DateAndTime.Minute(zeit2), DateAndTime.Second(zeit2))
        Else
            Label3.Text = aktuell & zeit1
            ProgrammTimeStart(Pfad & "SoftStart.exe", DateAndTime.Day(zeit1), DateAndTime.Month(zeit1), DateAndTime.Year(zeit1), DateAndTime.Hour(zeit1), DateAndTime.Minute(zeit1), DateAndTime.Second(zeit1))
        End If


        zeit = hh & ":" & mm & ":00"
    End Sub

    Public Sub lesen2()
        ' If the ini file is missing, the failing statements are skipped and hh and mm keep their
        ' earlier values, but Timer2 is still enabled.
        On Error Resume Next

        Pfad = apath()

        Dim datei As System.IO.StreamReader
        Dim FileName As String

        FileName = Pfad & "autosoftreset.ini"
        datei = System.IO.File.OpenText(FileName)
        ' The first line of the file is the hour and the second is the minute.
        hh = datei.ReadLine()
        mm = datei.ReadLine()
        datei.Close()


        Timer2.Enabled = True
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Close()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        nn = nn - 1
        Label4.Text = nn
        If nn < 0 Then
            ' The timer is stopped before the slow sound and reset steps so that this branch
            ' cannot run twice.
            Timer2.Enabled = False
            Dim s As New Sound
            s.Play(Pfad & "herunterfahren.wav")
            Call SoftReset()
            Me.Close()
        End If
    End Sub

End Class
