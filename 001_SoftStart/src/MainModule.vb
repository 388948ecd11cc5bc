' Holds shared state and helpers for a device program: Coredll and native-library declarations,
' language detection, window centering, cursor switching, sound playback, power-off and soft
' reset, and string helpers that split backslash paths. Module-level variables are untyped and
' visible to every form, so their values depend on what each caller last wrote. ProgrammInfo reads
' Sprache, which readSprache sets, so readSprache must run first for the right language. speichern
' builds its file name from Pfad, which must already end in a backslash, as apath and dropVerz
' produce.
Imports vb = Microsoft.VisualBasic
Imports System.IO

Public Module MainModule
    Public Declare Function GetUserDefaultLangID Lib "Coredll" () As Integer
    Public Declare Function GetFileAttributes Lib "Coredll" Alias "GetFileAttributesW" (ByVal lpFileName As String) As Integer 'Dateiexistenz
    Public Declare Function ProgrammTimeStart Lib "Telvotra_Net" (ByVal AppName As String, ByVal day As Integer, ByVal month As Integer, ByVal year As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal second As Integer) As Integer 'Start
    Public Declare Function ProgrammTimeClear Lib "Telvotra_Net" (ByVal AppName As String) As Integer 'Stop
    Public Declare Function ShellB Lib "Telvotra_Net" (ByVal AppName As String) As Integer 'Open

    Declare Sub keybd_event Lib "Coredll.dll" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)
    Declare Function KernelIoControl Lib "Coredll" (ByVal dwIoControlCode As Integer, ByVal lpInBuf As String, ByVal nInBufSize As Integer, ByVal lpOutBuf As String, ByVal lnOutBufferSize As Integer, ByVal lpBytesReturned As Integer) As Boolean

    Public Sprache, Power, dropfile, lastdir, changeX, LI, ver
    Public Pfad
    Public app, exe
    Public datex As DateTime 'Set <-> Get Datum von Windowslist
    Public LX As New ListView
    ''' <summary>
    ''' A 2-by-2 array (indexes 0 to 1 in each dimension).
    ''' </summary>
    Public termine(1, 1)

    Public maxx, dateiX, ende, aktuell, nn, naechster, hh, mm, zeit
    ''' <summary>
    ''' Two elements, indexes 0 and 1.
    ''' </summary>
    Public ix(1)

    Class Sound
        Enum PlaySoundFlags As Integer
            SND_SYNC = 0 ' play synchronously (default) 
            SND_ASYNC = 1 ' play asynchronously 
            SND_NODEFAULT = 2 ' silence (!default) if sound not found 
            SND_MEMORY = 4 ' pszSound points to a memory file
            SND_LOOP = 8 ' loop the sound until next sndPlaySound 
            SND_NOSTOP = 16 ' don't stop any currently playing sound 
            SND_NOWAIT = 8192 '0x00002000 ' don't wait if the driver is busy 
            SND_ALIAS = 65536 '0x00010000 ' name is a registry alias 
            SND_ALIAS_ID = 1114112 ' 0x00110000 ' alias is a predefined ID
            SND_FILENAME = 131072 ' 0x00020000 ' name is file name 
            SND_RESOURCE = 262148 ' 0x00040004 ' name is resource name or atom 
        End Enum

        Public Declare Function PlaySound Lib "coredll.dll" (ByVal szSound() As Char, ByVal hMod As IntPtr, ByVal flags As PlaySoundFlags) As Integer

        ''' <summary>
        ''' SND_ASYNC is not set, so the call blocks until the file has finished playing.
        ''' </summary>
        Public Sub Play(ByVal strFileName As String)
            PlaySound(strFileName, IntPtr.Zero, PlaySoundFlags.SND_FILENAME)
        End Sub
    End Class

    ''' <summary>
    ''' Centers horizontally; on a landscape work area it sets Top to the free height divided by
    ''' 1.5, which puts the form below center. Example: area height 240, form height 120 gives Top
    ''' 80, not 60.
    ''' </summary>
    Public Sub center(ByVal m As Form)
        m.Left = (Screen.PrimaryScreen.WorkingArea.Width - m.Width) / 2 ' Horizontal Centering
        If Screen.PrimaryScreen.WorkingArea.Width / Screen.PrimaryScreen.WorkingArea.Height > 1 Then
            m.Top = (Screen.PrimaryScreen.WorkingArea.Height - m.Height) / 1.5
        Else : m.Top = (Screen.PrimaryScreen.WorkingArea.Height - m.Height) / 2
        End If
    End Sub
    ''' <summary>
    ''' Sends a key-down and then a key-up event for the same virtual key; dwFlags 2 marks the
    ''' release.
    ''' </summary>
    Public Sub turnOFF()
        keybd_event(&HDF, 0, 0, 0)
        keybd_event(&HDF, 0, 2, 0)
    End Sub
    ''' <summary>
    ''' Asks the kernel for a reboot with empty input and output buffers; the returned success flag
    ''' is stored but never checked.
    ''' </summary>
    Public Sub SoftReset()
        Const IOCTL_HAL_REBOOT As Integer = &H101003C
        Dim lBuf As Long
        Dim lInBufSize As Integer
        Dim lpInBuf As String
        Dim lOutBufSize As Integer
        Dim lpOutBuf As String
        Dim bSuccess As Boolean
        lInBufSize = 0
        lpInBuf = ""
        lOutBufSize = 0
        lpOutBuf = ""
        bSuccess = KernelIoControl(IOCTL_HAL_REBOOT, lpInBuf, lInBufSize, lpOutBuf, lOutBufSize, lBuf)
    End Sub

    ''' <summary>
    ''' Returns the folder of the running assembly, always ending in a backslash, so file names can
    ''' be appended directly.
    ''' </summary>
    Function apath() ' Pfad</>
        apath = Path.GetDirectoryName([System].Reflection.Assembly.GetExecutingAssembly.Location)
        If Mid(apath, Len(apath)) <> "\" Then
            apath = apath & "\"
        End If
    End Function

    Public Sub speichern(ByVal hh, ByVal mm)
        On Error Resume Next
        Dim AutoTurnOFF As StreamWriter, autof
        autof = Pfad & "autoturnoff.ini"
        AutoTurnOFF = File.CreateText(autof)
        AutoTurnOFF.WriteLine(hh)
        AutoTurnOFF.WriteLine(mm)
        AutoTurnOFF.Flush()
        AutoTurnOFF.Close()
    End Sub

    ''' <summary>
    ''' The German text has an extra phone line that the English text lacks.
    ''' </summary>
    Sub ProgrammInfo()
        Dim Web
        Dim Mail As String = "Mail: info@vendor.example"
        Dim Meldung
        Dim Tel As String = "Tel: 01805 000000000"
        If Sprache = 0 Then
            Web = "Internet: www.vendor-tools.example"
            Meldung = "© 2004 vendor.example" & vbCrLf & "Autor: Max Mustermann" & vbCrLf & "Berlin (Deutschland)" & vbCrLf & "Version: " & ver & vbCrLf & Mail & vbCrLf & Web & vbCrLf & Tel
        Else
            Web = "Web: www.vendor.example/en"
            Meldung = "© 2004 vendor.example" & vbCrLf & "Author: Max Mustermann" & vbCrLf & "Berlin (Germany)" & vbCrLf & "Version: " & ver & vbCrLf & Mail & vbCrLf & Web
        End If
        MsgBox(Meldung, MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Returns the last folder name with its trailing backslash. The scan starts two characters
    ''' from the end to skip the closing backslash. Example: "\A\B\" finds the backslash at position
    ''' 3 and returns "B\".
    ''' </summary>
    Public Function verz11(ByVal dateipfad As String) As String
        On Error Resume Next
        Dim i
        If dateipfad = "\" Then verz11 = "\" : Exit Function
        For i = Len(dateipfad) - 2 To 1 Step -1
          If Mid(dateipfad, i, 1) = "\" Then
                verz11 = Mid(dateipfad, i + 1, Len(dateipfad) - i)
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Same trailing-backslash rule as apath, applied to any given path.
    ''' </summary>
    Function dropVerz(ByVal pfad)
        Dim verz
        verz = pfad
        If Mid(verz, Len(verz)) <> "\" Then
            dropVerz = verz & "\"
        Else
            dropVerz = verz
        End If
    End Function

    Public Sub readSprache()
        Dim s
        ' Keeps the low byte, the primary language; 7 selects German (0), any other value English
        ' (1).
        s = GetUserDefaultLangID() And &HFF 'get language of the system
        If s = 7 Then
            Sprache = 0               '   "German"
        Else
            Sprache = 1                 'Englisch
        End If
    End Sub

    ''' <summary>
    ''' Only the value 11 shows the wait cursor; every other value restores the default.
    ''' </summary>
    Public Sub mouse(ByVal strState)
        On Error Resume Next
        If strState = 11 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Returns the text after the last dot, ignoring a dot in the final position. Example: "a.txt"
    ''' gives "txt".
    ''' </summary>
    Public Function datei3(ByVal dateipfad As String) As String
        On Error Resume Next
        Dim i
        For i = Len(dateipfad) - 1 To 1 Step -1
            If Mid(dateipfad, i, 1) = "." Then
                datei3 = Mid(dateipfad, i + 1, Len(dateipfad))
                Exit For
            End If
        Next
        If datei3 = " " Then datei3 = ""
    End Function

    Function DriveExist(ByVal verzeichnis) As Boolean
        On Error Resume Next
        Dim nAttributen
        nAttributen = GetFileAttributes(verzeichnis)
        ' True only for exactly 272; any other attribute value, including the failure result,
        ' gives False.
        If nAttributen = 272 Then
            DriveExist = True
        Else
            DriveExist = False
        End If
    End Function

    ''' <summary>
    ''' Scans forward so each backslash replaces the earlier match, leaving the text after the last
    ''' one. Example: "\A\b.txt" gives "b.txt".
    ''' </summary>
    Public Function datei12(ByVal dateipfad)
        On Error Resume Next
        Dim i
        For i = 1 To Len(dateipfad) - 1
            If Mid(dateipfad, i, 1) = "\" Then
                datei12 = Mid(dateipfad, i + 1, Len(dateipfad))
            End If
        Next
        If datei12 = " " Then datei12 = ""
    End Function

    Public Function verz10(ByVal dateipfad As String) As String
        On Error Resume Next
        Dim i, ii, zz
        zz = 0
        ' Drops the final character, normally the closing backslash.
        dateipfad = Mid(dateipfad, 1, Len(dateipfad) - 1)
        ' Each backslash found while moving left sets the result to the prefix before the next
        ' backslash, and the second match ends the search. Example: "\A\B\C\D\" becomes
        ' "\A\B\C\D"; the match at 5 gives "\A\B\C", then the match at 3 gives "\A\B".
        For i = Len(dateipfad) - 2 To 1 Step -1
            If Mid(dateipfad, i, 1) = "\" Then
                zz = zz + 1
                ii = vb.InStr(i + 1, dateipfad, "\")
                verz10 = Mid(dateipfad, 1, ii - 1)
                If zz = 2 Then Exit Function
            End If
        Next
        Return verz10
    End Function
End Module
