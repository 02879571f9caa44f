Imports System.Threading

''' <summary>
''' Holds the program's shared state and its startup entry point. The shared state is the serial
''' port, the data grids, the colour tables and the settings. The module also has the serial command
''' helpers that every form reaches through module scope.
''' </summary>
Module [Global]
#Region " DECLARATIONS "

    Public gNameAndVersion As String

    ''' <summary>
    ''' This is the single port object shared by every helper below. The command helpers only write
    ''' to it and never open it, so a caller must have opened it first and must not run two helpers
    ''' at once. IsPortAvailable and IsPortAModem open and close it themselves.
    ''' </summary>
    Public ComPort As New Rs232

    'ArrayTypes
    Public Const MAX_COLS As Integer = 50
    Public Const MAX_ROWS As Integer = 50
    Public Const MAX_PORT_NUMBER As Integer = 100
    ''' <summary>
    ''' VB array bounds are upper bounds, so each grid holds 101 by 101 elements, indexed 0 through
    ''' MAX_PORT_NUMBER in both dimensions.
    ''' </summary>
    Public gData(MAX_PORT_NUMBER, MAX_PORT_NUMBER) As Integer
    Public gDataAsColors(MAX_PORT_NUMBER, MAX_PORT_NUMBER) As Integer
    Public gUnscaledData(MAX_PORT_NUMBER, MAX_PORT_NUMBER) As Integer

    'HwModes
    Public Const HW_MODE0_PROBES As Integer = 0
    Public Const HW_MODE1_MAGNET As Integer = 1

    'CollectModes
    Public Const COLLECT_MODE_MANUAL As Integer = 1
    Public Const COLLECT_MODE_AUTO As Integer = 2
    Public Const COLLECT_MODE_22PRBAUTO As Integer = 4

    'For Manual mode user selects in MANUAL dropdown ctrl
    'For Auto mode user selects from BUTTONS(8)
    'and then we sert the BUTTONS AS WELL, so these constants apply to both, Manual and Auto modes
    'except that _22PRBAUTO_SWEEPDIR_LEFT and _22PRBAUTO_SWEEPDIR_DOWN are illegal... 
    Public Const _22PRBAUTO_SWEEPDIR_RIGHT As Integer = 0
    Public Const _22PRBAUTO_SWEEPDIR_DOWN As Integer = 1
    Public Const _22PRBAUTO_SWEEPDIR_LEFT As Integer = 2
    Public Const _22PRBAUTO_SWEEPDIR_UP As Integer = 3
    'SweepModes
    Public Const SWEEP_LFT_RT_TP_BTM As Integer = 0
    Public Const SWEEP_TP_BTM_RT_LFT As Integer = 1
    Public Const SWEEP_RT_LFT_BTM_TP As Integer = 2
    Public Const SWEEP_BTM_TP_LFT_RT As Integer = 3

    Public Const SWEEP_BTM_TP_RT_LFT As Integer = 4
    Public Const SWEEP_RT_LFT_TP_BTM As Integer = 5
    Public Const SWEEP_TP_BTM_LFT_RT As Integer = 6
    Public Const SWEEP_LFT_RT_BTM_TP As Integer = 7

    'ColorSchemes
    Public PlotClrMode As Integer
    ''' <summary>
    ''' Main fills indices 0 through MAX_COLOR_IDX of each colour scheme, which gives 37 entries per
    ''' scheme.
    ''' </summary>
    Public Const MAX_COLOR_IDX As Integer = 36
    Public Const MIN_COLOR_IDX As Integer = 0

    ''' <summary>
    ''' Colour tables indexed by scheme (0 to 3) and entry (0 to 80). Main fills only schemes 0 to 2
    ''' and entries 0 to 36, so every other slot stays 0.
    ''' </summary>
    Private gcol(3, 80) As Integer
    ''' <summary>
    ''' Has no range check, so a mode above 3 or a j above 80 throws IndexOutOfRangeException.
    ''' </summary>
    Public Property PlotClrArray(ByVal mode As Integer, ByVal j As Integer) As Integer
        Get
            Return gcol(mode, j)
        End Get
        Set(ByVal Value As Integer)
            gcol(mode, j) = Value
        End Set
    End Property

    'Load/Save...
    Public gShowSplash As Boolean
    Public gFileName As String

    Private Declare Auto Function GetTickCount Lib "Kernel32" () As Long

#Region " SOUND STUFF "
    ''' <summary>
    ''' SND_FILENAME makes the string a file path. SND_SYNC is zero, so a call without SND_ASYNC
    ''' blocks until the sound has finished.
    ''' </summary>
    Private Declare Auto Function PlaySound Lib "winmm.dll" (ByVal lpszSoundName As String, ByVal hModule As Integer, ByVal dwFlags As Integer) As Integer
    Private Const SND_FILENAME As Integer = &H20000
    Private Const SND_SYNC As Integer = &H0
    Private Const SND_ASYNC As Integer = &H1
#End Region

    Public gReplayCommand As Integer
    Public Const REPLAY_CLOSED As Integer = -1
    Public Const REPLAY_PAUSE As Integer = 0
    Public Const REPLAY_PLAY As Integer = 1
    Public Const REPLAY_REWIND As Integer = 2
    Public Const REPLAY_STOP As Integer = 3


#End Region

    ''' <summary>
    ''' Main reads this from settings, defaulting to LANGUAGE_ENGLISH. For the already-running
    ''' message, any value other than 1 or 3 falls to the Greek text; for the goodbye sound, it
    ''' falls to the English file.
    ''' </summary>
    Public gLanguage As Integer
    Public Const LANGUAGE_ENGLISH As Integer = 1
    Public Const LANGUAGE_GREEK As Integer = 2
    Public Const LANGUAGE_TURKISH As Integer = 3

    ''' <summary>
    ''' Processor id as hyphen-separated hex pairs in their original order, for example "1A-2B".
    ''' </summary>
    Public gPcId As String

    ''' <summary>
    ''' Main creates this before anything else, because the language, unlock code and splash flag
    ''' are all read through it.
    ''' </summary>
    Public SavedSettings As XmlSettings

    ''' <summary>
    ''' Startup runs in this order: load settings and language, refuse a second instance, build the
    ''' version string, check the stored unlock code against this machine's processor id, show the
    ''' splash, build the colour tables, then run the main window until it closes.
    ''' </summary>
    Public Function Main(ByVal CmdArgs As String()) As Integer
        SavedSettings = New XmlSettings
        Dim ApplicationName As String = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        gLanguage = SavedSettings.GetSetting("Language", LANGUAGE_ENGLISH)
        If PrevInstance() = True Then
            Dim MsgStr As String
            If gLanguage = LANGUAGE_ENGLISH Then
                MsgStr = "EXAMINER is already running!"
            ElseIf gLanguage = LANGUAGE_TURKISH Then
                MsgStr = trkAlreadyRunning
            Else
                MsgStr = "Το EXAMINER ίδη λειτουργεί!"
            End If
            MsgBox(MsgStr, MsgBoxStyle.Exclamation, ApplicationName)
            End
        End If
        Dim i As Integer
        Dim sVer(8) As String
        ' Split replaces the declared array. The product version must have at least two
        ' dot-separated parts, or sVer(1) throws.
        sVer = Split(Application.ProductVersion, ".", -1, CompareMethod.Text)
        gNameAndVersion = "EXAMINER V" & sVer(0) & "." & sVer(1)
        gFileName = "ExaminerData.txt"
        Cursor.Current = Cursors.WaitCursor

        ' Only entries 0 to 7 of both keys are set, one per unlock-code byte position.
        Dim DecodeKey(20) As Byte
        Dim EncodeKey(20) As Byte
        Dim sId As String = ""
        Dim sIdReadable As String = ""
        Dim sKeyLocked As String = ""
        Dim sKeyUnlocked As String = ""
        Dim b As Byte
        Dim c As Char
        Dim Processors(20) As Byte
        Dim cpuDisplay(20) As Byte

        DecodeKey(0) = &H0
        DecodeKey(1) = &H0
        DecodeKey(2) = &H0
        DecodeKey(3) = &H0
        DecodeKey(4) = &H0
        DecodeKey(5) = &H0
        DecodeKey(6) = &H0
        DecodeKey(7) = &H0
        EncodeKey(0) = &H0
        EncodeKey(1) = &H0
        EncodeKey(2) = &H0
        EncodeKey(3) = &H0
        EncodeKey(4) = &H0
        EncodeKey(5) = &H0
        EncodeKey(6) = &H0
        EncodeKey(7) = &H0

        sId = ReadSystemIDs.GetProcessorId()
        i = 0
        ' Consumes the id two characters at a time from its end: the last character is the low
        ' nibble and the one before it the high nibble. For "1A2B", the first pass gives 0x2B and
        ' "2B", and the second gives 0x1A and "1A-2B". An odd-length id leaves one character, and
        ' the second Substring then throws.
        Do Until sId = ""
            If sIdReadable <> "" Then sIdReadable = "-" & sIdReadable
            c = CChar(sId.Substring(sId.Length - 1, 1))
            sId = sId.Remove(sId.Length - 1, 1)
            b = AsciiToNibble(c)
            sIdReadable = c & sIdReadable
            c = CChar(sId.Substring(sId.Length - 1, 1))
            sId = sId.Remove(sId.Length - 1, 1)
            b += CByte(AsciiToNibble(c) * 16)
            sIdReadable = c & sIdReadable
            Processors(i) = b
            i += 1
        Loop
        gPcId = sIdReadable

        ' The stored code must be eight two-digit hex groups at offsets 0, 3, …, 21, as in
        ' "XX-XX-XX-XX-XX-XX-XX-XX". It is read last group first, so offset 21 becomes
        ' cpuDisplay(0). Each byte is rotated right by its EncodeKey entry and then XORed with its
        ' DecodeKey entry. A shorter string throws in Substring.
        sKeyLocked = SavedSettings.GetSetting("UnlockCode", "")
        If sKeyLocked <> "" Then
            b = CType("&H" & sKeyLocked.Substring(21, 2), Byte)
            Dim bb As Byte = CircularShiftRight(b, EncodeKey(0))
            cpuDisplay(0) = bb Xor DecodeKey(0)
            b = CType("&H" & sKeyLocked.Substring(18, 2), Byte)
            bb = CircularShiftRight(b, EncodeKey(1))
            cpuDisplay(1) = bb Xor DecodeKey(1)
            b = CType("&H" & sKeyLocked.Substring(15, 2), Byte)
            bb = CircularShiftRight(b, EncodeKey(2))
            cpuDisplay(2) = bb Xor DecodeKey(2)
            b = CType("&H" & sKeyLocked.Substring(12, 2), Byte)
            bb = CircularShiftRight(b, EncodeKey(3))
            cpuDisplay(3) = bb Xor DecodeKey(3)
            b = CType("&H" & sKeyLocked.Substring(9, 2), Byte)
            bb = CircularShiftRight(b, EncodeKey(4))
            cpuDisplay(4) = bb Xor DecodeKey(4)
            b = CType("&H" & sKeyLocked.Substring(6, 2), Byte)
            bb = CircularShiftRight(b, EncodeKey(5))
            cpuDisplay(5) = bb Xor DecodeKey(5)
            b = CType("&H" & sKeyLocked.Substring(3, 2), Byte)
            bb = CircularShiftRight(b, EncodeKey(6))
            cpuDisplay(6) = bb Xor DecodeKey(6)
            b = CType("&H" & sKeyLocked.Substring(0, 2), Byte)
            bb = CircularShiftRight(b, EncodeKey(7))
            cpuDisplay(7) = bb Xor DecodeKey(7)
            ' Reassembled from cpuDisplay(7) down to cpuDisplay(0), so the group from offset 0 is
            ' first again. That makes the result directly comparable with sIdReadable.
            sKeyUnlocked = cpuDisplay(7).ToString("X2") & "-" & cpuDisplay(6).ToString("X2") & "-" & cpuDisplay(5).ToString("X2") & "-" & cpuDisplay(4).ToString("X2") & "-" & cpuDisplay(3).ToString("X2") & "-" & cpuDisplay(2).ToString("X2") & "-" & cpuDisplay(1).ToString("X2") & "-" & cpuDisplay(0).ToString("X2")
        End If
        ' The decoded code always has eight groups, so it can only match an id that produced
        ' exactly eight pairs. End runs after the dialog closes, so this path always exits, and
        ' the main window is only reached on a start whose stored code matches.
        If sKeyUnlocked <> sIdReadable Then
            Dim ecfrm As New EnterCode
            ecfrm.PCCode = sIdReadable
            ecfrm.ShowDialog()
            End
        End If

        Dim mainWindow As New MainWin
        gShowSplash = SavedSettings.GetSetting("ShowSplash", True)
        Dim Spl As New Splash
        ' ShowDialog is modal, so the colour tables below are built only after the splash dialog
        ' returns.
        If gShowSplash Then Spl.ShowDialog()
        ' Scheme 0 is a grey ramp with full alpha. Col = 255 - 7i runs from 255 at i=0
        ' (&HFFFFFFFF) through 248 at i=1 (&HFFF8F8F8) down to 3 at i=36.
        For i = 0 To MAX_COLOR_IDX
            Dim Col As Integer = 255 - i * 7
            gcol(0, i) = &HFF000000 + Col * &H10000 + Col * &H100 + Col
        Next
        ' Scheme 1 is nine bands of four equal entries each, stepping from &HFFC00000 to
        ' &HFF0000FF. Index 36 repeats the last band's colour.
        gcol(1, 0) = &HFFC00000
        gcol(1, 1) = &HFFC00000
        gcol(1, 2) = &HFFC00000
        gcol(1, 3) = &HFFC00000
        gcol(1, 4) = &HFFFF8080
        gcol(1, 5) = &HFFFF8080
        gcol(1, 6) = &HFFFF8080
        gcol(1, 7) = &HFFFF8080

        gcol(1, 8) = &HFFFFC0C0
        gcol(1, 9) = &HFFFFC0C0
        gcol(1, 10) = &HFFFFC0C0
        gcol(1, 11) = &HFFFFC0C0
        gcol(1, 12) = &HFFFFFFC0
        gcol(1, 13) = &HFFFFFFC0
        gcol(1, 14) = &HFFFFFFC0
        gcol(1, 15) = &HFFFFFFC0
        gcol(1, 16) = &HFFC0FFC0
        gcol(1, 17) = &HFFC0FFC0
        gcol(1, 18) = &HFFC0FFC0
        gcol(1, 19) = &HFFC0FFC0
        gcol(1, 20) = &HFFC0FFFF
        gcol(1, 21) = &HFFC0FFFF
        gcol(1, 22) = &HFFC0FFFF
        gcol(1, 23) = &HFFC0FFFF
        gcol(1, 24) = &HFFC0E0FF
        gcol(1, 25) = &HFFC0E0FF
        gcol(1, 26) = &HFFC0E0FF
        gcol(1, 27) = &HFFC0E0FF
        gcol(1, 28) = &HFF8080FF
        gcol(1, 29) = &HFF8080FF
        gcol(1, 30) = &HFF8080FF
        gcol(1, 31) = &HFF8080FF
        gcol(1, 32) = &HFF0000FF
        gcol(1, 33) = &HFF0000FF
        gcol(1, 34) = &HFF0000FF
        gcol(1, 35) = &HFF0000FF
        gcol(1, MAX_COLOR_IDX) = &HFF0000FF

        ' Scheme 2 keeps &HC0 in the top colour byte and ramps the middle byte by Col: i=0 gives
        ' &HFFC0FF00 and i=36 gives &HFFC00300.
        For i = 0 To MAX_COLOR_IDX
            Dim Col As Integer = 255 - i * 7
            gcol(2, i) = &HFFC00000 + (Col * &H100)
        Next

        mainWindow.FirstTime = True
        If gShowSplash Then Spl.Hide()
        Spl.Dispose()
        Cursor.Current = Cursors.Default

        gReplayCommand = REPLAY_CLOSED
        ' Blocks until the main window closes, so everything after this line runs at shutdown.
        Application.Run(mainWindow)

        ' Played synchronously (no SND_ASYNC), so the sound finishes before the window is disposed
        ' and Main returns. The file name is resolved as a relative path.
        If gLanguage = LANGUAGE_GREEK Then
            PlaySound("grkExaminerBye.wav", 0, SND_FILENAME)
        ElseIf gLanguage = LANGUAGE_TURKISH Then
            PlaySound("trkExaminerBye.wav", 0, SND_FILENAME)
        Else
            PlaySound("engExaminerBye.wav", 0, SND_FILENAME)
        End If

        mainWindow.Dispose()
    End Function

    ''' <summary>
    ''' The current process is included in the count, so a length above 1 means another process has
    ''' the same name. Otherwise the function falls through to the default False.
    ''' </summary>
    Public Function PrevInstance() As Boolean
        If Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length > 1 Then Return True
    End Function
    ''' <summary>
    ''' Tries to open the port at 115200 baud, 8 data bits, no parity, 1 stop bit and a 4096 buffer,
    ''' then closes it. Any exception means the port is reported unavailable, and Close is also
    ''' called when the open itself failed.
    ''' </summary>
    Public Function IsPortAvailable(ByVal Port As Integer) As Boolean
        Try
            ComPort.Open(Port, 115200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
            ComPort.Close()
            IsPortAvailable = True
        Catch
            ComPort.Close()
            IsPortAvailable = False
        End Try
    End Function
    ''' <summary>
    ''' Sends "AT" plus CR, waits 200 ms, then reads two characters and expects exactly "OK". Any
    ''' other reply falls through to the default False, and the inner Try closes the port if the
    ''' read fails.
    ''' </summary>
    Public Function IsPortAModem(ByVal port As Integer) As Boolean
        Try
            ComPort.Open(port, 115200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
            ComPort.ClearInputBuffer()
            ComPort.Write("A")
            ComPort.Write("T")
            ComPort.Write(Chr(13))
            Thread.Sleep(200)
            Application.DoEvents()
            Try
                ComPort.Read(2)
                Dim response As String = ComPort.InputStreamString
                ComPort.ClearInputBuffer()
                ComPort.Close()
                If response = "OK" Then Return True
            Catch ex As Exception
                ComPort.Close()
                Return False
            End Try
        Catch ex As Exception
            ComPort.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends "L1" or "L0" plus CR, then waits 50 ms. No reply is read. On an error the input buffer
    ''' is cleared and the exception is swallowed.
    ''' </summary>
    Public Sub ExaminerLed(ByVal OnOff As Boolean)
        Try
            ComPort.ClearInputBuffer()
            If OnOff Then
                ComPort.Write("L")
                ComPort.Write("1")
            Else
                ComPort.Write("L")
                ComPort.Write("0")
            End If
            ComPort.Write(Chr(13))
            Thread.Sleep(50)
        Catch ex As Exception
            ComPort.ClearInputBuffer()
        End Try
    End Sub

    ''' <summary>
    ''' Reading is reset to 0 first. The device must answer with exactly "READING = " in the first
    ''' ten characters; the next six are converted with CInt, so "  1234" gives 1234. A wrong prefix
    ''' returns False with Reading at 0, and a failed read or conversion is caught as False. The LED
    ''' is turned off after the Try in either case.
    ''' </summary>
    Public Function GetExaminerReading(ByRef Reading As Integer) As Boolean
        ExaminerLed(True)
        Reading = 0
        Try
            Dim s As String
            ComPort.ClearInputBuffer()
            ComPort.Write("R")
            ComPort.Write(Chr(13))
            ComPort.BufferSize = 40
            Thread.Sleep(50)
            ComPort.Read(10)
            s = ComPort.InputStreamString()
            If s = "READING = " Then
                ComPort.Read(6)
                s = ComPort.InputStreamString()
                Reading = CInt(s)
                GetExaminerReading = True
            End If
        Catch ex As Exception
            GetExaminerReading = False
        End Try
        ExaminerLed(False)
        ComPort.ClearInputBuffer()
    End Function

    ''' <summary>
    ''' Same pattern as ExaminerLed, with the command letter P.
    ''' </summary>
    Public Sub SetExaminer5V(ByVal On_ As Boolean)
        Try
            ComPort.ClearInputBuffer()
            If On_ Then
                ComPort.Write("P")
                ComPort.Write("1")
            Else
                ComPort.Write("P")
                ComPort.Write("0")
            End If
            ComPort.Write(Chr(13))
            Thread.Sleep(50)
        Catch ex As Exception
            ComPort.ClearInputBuffer()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as ExaminerLed, with the command letter D.
    ''' </summary>
    Public Sub SetExaminer9V(ByVal On_ As Boolean)
        Try
            ComPort.ClearInputBuffer()
            If On_ Then
                ComPort.Write("D")
                ComPort.Write("1")
            Else
                ComPort.Write("D")
                ComPort.Write("0")
            End If
            ComPort.Write(Chr(13))
            Thread.Sleep(50)
        Catch
            ComPort.ClearInputBuffer()
        End Try
    End Sub
    ''' <summary>
    ''' Str gives non-negative numbers a leading space, which Trim removes, so mode 2 sends "M2"
    ''' plus CR. Success needs the five characters read back to equal "MODE2". Any exception leaves
    ''' success False.
    ''' </summary>
    Public Function SetExaminerMode(ByVal mode As Integer) As Boolean
        Dim s As String
        Dim success As Boolean = False
        Dim MODE_ As String = Str(mode).Trim
        Try
            ComPort.ClearInputBuffer()
            ComPort.Write("M")
            ComPort.Write(MODE_)
            ComPort.Write(Chr(13))
            ComPort.BufferSize = 40
            Thread.Sleep(50)
            ComPort.Read(5)
            s = ComPort.InputStreamString()
            ComPort.ClearInputBuffer()
            If s = "MODE" & MODE_ Then success = True
        Catch
        End Try
        ComPort.ClearInputBuffer()
        Return success
    End Function
    ''' <summary>
    ''' Same exchange as SetExaminerMode with the letter G: gain 3 sends "G3" plus CR and expects
    ''' "GAIN3".
    ''' </summary>
    Public Function SetExaminerGain(ByVal gain As Integer) As Boolean
        Dim s As String
        Dim success As Boolean = False
        Dim GAIN_ As String = Str(gain).Trim
        Try
            ComPort.ClearInputBuffer()
            ComPort.Write("G")
            ComPort.Write(GAIN_)
            ComPort.Write(Chr(13))
            ComPort.BufferSize = 40
            Thread.Sleep(50)
            ComPort.Read(5)
            s = ComPort.InputStreamString()
            ComPort.ClearInputBuffer()
            If s = "GAIN" & GAIN_ Then success = True
        Catch
        End Try
        ComPort.ClearInputBuffer()
        Return success
    End Function

    ''' <summary>
    ''' Busy-waits until more than mS milliseconds have passed, pumping messages with DoEvents so
    ''' the UI stays responsive. That also means other event handlers can run during the wait.
    ''' </summary>
    Sub Delay_mS(ByVal mS As Long)
        Dim start As Long = Environment.TickCount()
        Do While (Environment.TickCount() - start <= mS)
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' The argument is compared against Environment.TickCount, a millisecond count, so this loop
    ''' behaves exactly like Delay_mS.
    ''' </summary>
    Sub Delay_nS(ByVal nS As Long)
        Dim start As Long = Environment.TickCount
        Do While (Environment.TickCount - start <= nS)
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Plays asynchronously and returns True when PlaySound reports a nonzero result. An exception
    ''' from the call leaves val at 0, so the function returns False.
    ''' </summary>
    Public Function PlayWav(ByVal fileFullPath As String) As Boolean
        Dim val As Integer = 0
        Try
            val = PlaySound(fileFullPath, 0, SND_FILENAME Or SND_ASYNC)
        Catch
        End Try
        Return CBool(val)
    End Function
    ''' <summary>
    ''' Each pass moves bit 0 into bit 7, and the loop runs for i = 0 to count, that is count + 1
    ''' passes: b=&amp;H01 with count=0 gives &amp;H80. Main uses it to undo the per-byte rotation
    ''' of the unlock code.
    ''' </summary>
    Private Function CircularShiftRight(ByVal b As Byte, ByVal count As Byte) As Byte
        Dim i As Integer
        Dim bit As Byte
        For i = 0 To count
            If (b And 1) Then
                bit = 128
            Else
                bit = 0
            End If
            b = b >> 1
            b = b Or bit
        Next
        Return b
    End Function
    ''' <summary>
    ''' Mirror of CircularShiftRight, moving bit 7 into bit 0 on each of count + 1 passes:
    ''' b=&amp;H80 with count=0 gives &amp;H01.
    ''' </summary>
    Private Function CircularShiftLeft(ByVal b As Byte, ByVal count As Byte) As Byte
        Dim i As Integer
        Dim bit As Byte
        For i = 0 To count
            If (b And 128) Then
                bit = 1
            Else
                bit = 0
            End If
            b = b << 1
            b = b Or bit
        Next
        Return b
    End Function
    ''' <summary>
    ''' Converts one hex digit of either case to 0 to 15, so 'c' gives 12. Any other character gives
    ''' 0.
    ''' </summary>
    Private Function AsciiToNibble(ByVal c As Char) As Byte
        Dim b As Byte = 0
        If CStr(c) >= "0" And CStr(c) <= "9" Then
            b = Asc(c) - Asc("0")
        ElseIf CStr(c) >= "A" And CStr(c) <= "F" Then
            b = Asc(c) - Asc("A") + 10
        ElseIf CStr(c) >= "a" And CStr(c) <= "f" Then
            b = Asc(c) - Asc("a") + 10
        End If
        Return b
    End Function


End Module
