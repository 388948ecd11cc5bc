' A Windows Forms screen for choosing a daily hour and minute at which the device is soft-reset.
' On load it sets globals, applies language and layout, fills the hour and minute lists with
' two-digit values, and restores the last choice from autosoftreset.ini in the program folder.
' Start passes SoftStart.exe and the next occurrence of that time to ProgrammTimeStart and writes
' autostart shortcuts. The disable item clears that time and deletes both shortcuts. Changing the
' minute, and the exit and start paths, save both values back to the ini file.
Imports cerun402
Imports System
Imports System.IO
Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem Aufruf von InitializeComponent() hinzu

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ver = "1.5"
        app = "Softreset.Net"
        exe = "autosoftreset.exe"
        Pfad = apath()
        Call initSprache()
        Call initDisplay()
        Dim Zeichen As String
        Dim i
        ' Assigning i to a String gives its digits, and one-digit values get a leading zero, so 7
        ' becomes "07"; hours run 00 to 23 and minutes 00 to 59.
        For i = 0 To 23
            Zeichen = i
            If Len(Zeichen) = 1 Then
                Zeichen = "0" & i
            End If
            ComboBox2.Items.Add(Zeichen)
        Next
        For i = 0 To 59
            Zeichen = i
            If Len(Zeichen) = 1 Then
                Zeichen = "0" & i
            End If
            ComboBox1.Items.Add(Zeichen)
        Next
        ' The form is shown before the saved values are read, and Power is set only after they are
        ' restored.
        Me.Show()
        Refresh()
        lesen()
        Power = True

    End Sub
    Sub initDisplay()
        Dim strFontName As String
        Dim intFontSize As Single
        Dim objFont As Font
        ' Forms narrower than 240 keep the designer layout; wider ones get the font and positions
        ' scaled to the form, e.g. a height of 320 puts Label5 and both combo boxes at 160.
        If Width < 240 Then
        Else
            strFontName = "Nina"
            intFontSize = 8
            objFont = New Font(strFontName, intFontSize, FontStyle.Regular)
            ComboBox2.Font = objFont
            ComboBox1.Font = objFont
            Panel1.Width = Width - Panel1.Left * 2
            Label4.Top = Height - Label4.Height - 10
            Label5.Top = Height / 2
            ComboBox2.Top = Label5.Top
            ComboBox1.Top = Label5.Top
        End If
    End Sub
    Sub initSprache()
        Call readSprache()
        ' Only Sprache 1 replaces the texts with English; any other value keeps the designer's
        ' German texts.
        If Sprache = 1 Then
            'englisch
            Me.Label3.Text = "Softreset at:"
            Me.MenuItem1.Text = "Menu"
            Me.MenuItem3.Text = "Exit"
            Me.MenuItem2.Text = "Timer disable"
            Me.Label4.Text = "The Pocket PC perform a Softreset every day at this time."
        End If
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Sub speichern()
        ' The file is overwritten each time with the hour on the first line and the minute on the
        ' second; any failure is skipped silently.
        On Error Resume Next
        Dim ns, fn, mn
        fn = Pfad & "autosoftreset.ini"
        ns = ComboBox2.Text
        mn = ComboBox1.Text
        Dim s As StreamWriter
        s = File.CreateText(fn)
        s.WriteLine(ns)
        s.WriteLine(mn)
        s.Flush()
        s.Close()
    End Sub
    Sub lesen()
        ' If the ini file cannot be opened, the following lines still run and both boxes end up
        ' blank.
        On Error Resume Next
        Dim fn, mm, hh
        fn = Pfad & "autosoftreset.ini"
        Dim read As StreamReader
        read = File.OpenText(fn)
        hh = read.ReadLine()
        mm = read.ReadLine()
        read.Close()
        ComboBox2.Text = hh
        ComboBox1.Text = mm
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Call speichern()
    End Sub
    Private Sub MenuItem2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call speichern()
        Me.Hide()
    End Sub
    Private Sub MenuItem3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Call speichern()
        Me.Close()
    End Sub
    Private Sub MenuItem4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click '-- GO/Start
        ' Without a valid hour and minute there is no time to register, so Start does nothing.
        If Not IsDate(ComboBox2.Text & ":" & ComboBox1.Text & ":00") Then Exit Sub
        Dim snd As New Sound
        snd.Play(Pfad & "piep.wav")
        Dim t
        ' Today's date joined with the chosen hour and minute, with seconds fixed at 00. A time
        ' that has come already today is moved to tomorrow, as SoftStart's checktime does.
        t = FormatDateTime(Date.Now(), vbShortDate) & " " & FormatDateTime(CDate(ComboBox2.Text & ":" & ComboBox1.Text & ":00"), vbLongTime)
        ' Example: at 22:30 a choice of 06:15 lies in the past, so t becomes 06:15 tomorrow; a
        ' choice of 23:00 stays today.
        If DateDiff(DateInterval.Second, CDate(t), Now) >= 0 Then t = DateAdd(DateInterval.Day, 1, t)
        ProgrammTimeStart(Pfad & "SoftStart.exe", DateAndTime.Day(t), Month(t), Year(t), Hour(t), Minute(t), Second(t))
        Call speichern()
        Call shortcut()
        Me.Close()
    End Sub
    Sub shortcut()
        On Error Resume Next
        ' Shortcuts are written only once loading has set Power.
        If Power = False Then Exit Sub
        Dim ShortcutFilename, ShortcutOri, ShortcutRef, ShortcutFile, fn, cont
        ShortcutFilename = "\windows\autostart\autostart.lnk"
        ShortcutOri = "\windows\startup\autostart.lnk"
        fn = Pfad & "autostart.exe"
        ' The line is the path length plus 2 for the quotes, a '#', then the quoted path;
        ' "\app\autostart.exe" (18 characters) gives 20#"\app\autostart.exe".
        ShortcutFile = Len(fn) + 2 & "#" & Chr(34) & fn & Chr(34)
        Dim s As StreamWriter
        s = File.CreateText(ShortcutFilename)
        s.WriteLine(ShortcutFile)
        s.Flush()
        s.Close()
        ' The same line goes into both the autostart and startup folders.
        s = File.CreateText(ShortcutOri)
        s.WriteLine(ShortcutFile)
        s.Flush()
        s.Close()
    End Sub


    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Dim snd As New Sound
        ' The sound is played before SoftReset is called.
        snd.Play(Pfad & "herunterfahren.wav")
        Call SoftReset()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        ProgrammInfo()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' Errors are skipped, so a missing shortcut does not stop the second delete or the
        ' message.
        On Error Resume Next
        Call ProgrammTimeClear(Pfad & "SoftStart.exe")
        Dim ShortcutFilename, ShortcutOri
        ShortcutFilename = "\windows\autostart\autostart.lnk"
        ShortcutOri = "\windows\startup\autostart.lnk"
        File.Delete(ShortcutFilename)
        File.Delete(ShortcutOri)
        ' A message appears only for Sprache 0 or 1.
        If Sprache = 0 Then
            MsgBox("Der Timer wurde deaktiviert.", MsgBoxStyle.Information, "Timer...")
        End If
        If Sprache = 1 Then
            MsgBox("The timer is disable now.", MsgBoxStyle.Information, "Timer...")
        End If

    End Sub
End Class
