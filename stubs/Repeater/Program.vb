' Stand-in for the PRINERIO-465DMR repeater, the USB device that QUARORIO programs. This machine
' lacks it, so this console program plays its part on a pseudo-terminal, following the serial
' protocol as the program's own code uses it:
' - It links COM<n> in the program's working folder to its pseudo-terminal and adds its line to the
'   WMI stand-in's PnP device table ($QUARORIO_PNP_TABLE); on exit ("quit" on stdin, or Ctrl-C) it
'   removes both.
' - Application mode answers each character with that character twice; CR and LF get the reply the
'   command owes, else CR LF. A complete command of fixed length with no data to return is
'   acknowledged with CR LF, which is what the program's own echo counts wait for (e.g. 12 for the
'   10-character echo of *1700). "?" and S00/C00 get their echo alone, *6001 too: the record
'   dialog waits for the byte that ends the recording.
' - The 240-byte settings image lives in repeater-image.bin in the state folder (defaults built
'   from the named fields at PRINERIO_DMR_EEPROM's offsets), its auxiliary copy in
'   repeater-aux.bin, the usage words in repeater-usage.bin. An S00/C00 write keeps the serial
'   number (bytes 47-56), which only a factory-mode *02 write changes. The usage dump (U) is the
'   eight counters at word addresses 00-1C, then the twelve event words at 24-50 that *0100aa
'   clears.
' - Balance and deviation read-backs are interpolated at the channel's frequency between the auto
'   points at the alignment frequencies (bytes 24-29).
' - --boot starts it in boot-loader mode; *77 there, and 8 or 9 back, re-enumerate it: the link and
'   the table line go, WM_DEVICECHANGE (wParam 7) is posted to the program's windows through X,
'   and some seconds later it comes back in the other mode with a fresh pseudo-terminal.
' - Every command received is written, a line each, to the log file (--log).
' - "unplug" and "plug" on stdin pull the cable out and put it back, each telling the program as
'   re-enumeration does; "quit" and Ctrl-C pull it out and tell it too.
' Options: --port N (7), --dir FOLDER (.), --state FOLDER (the --dir folder), --log FILE, --boot,
' --firmware VERSION (44.12), --record-seconds S (3), --replug-seconds S (3).
Imports System.Runtime.InteropServices
Imports System.Threading

Module Program
    Declare Function posix_openpt Lib "libc" (ByVal flags As Integer) As Integer
    Declare Function grantpt Lib "libc" (ByVal fd As Integer) As Integer
    Declare Function unlockpt Lib "libc" (ByVal fd As Integer) As Integer
    Declare Function ptsname Lib "libc" (ByVal fd As Integer) As IntPtr
    Declare Function open Lib "libc" (ByVal path As String, ByVal flags As Integer) As Integer
    Declare Function read Lib "libc" (ByVal fd As Integer, <[In], Out> ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    Declare Function write Lib "libc" (ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    Declare Function close Lib "libc" (ByVal fd As Integer) As Integer
    Declare Function symlink Lib "libc" (ByVal target As String, ByVal linkpath As String) As Integer
    Declare Function tcgetattr Lib "libc" (ByVal fd As Integer, <[In], Out> ByVal termios As Byte()) As Integer
    Declare Function tcsetattr Lib "libc" (ByVal fd As Integer, ByVal action As Integer, ByVal termios As Byte()) As Integer
    Declare Sub cfmakeraw Lib "libc" (<[In], Out> ByVal termios As Byte())

    Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
    Declare Function XInternAtom Lib "libX11.so.6" (ByVal display As IntPtr, ByVal name As String, ByVal onlyIfExists As Boolean) As IntPtr
    Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal display As IntPtr) As IntPtr
    Declare Function XQueryTree Lib "libX11.so.6" (ByVal display As IntPtr, ByVal w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
    Declare Function XSendEvent Lib "libX11.so.6" (ByVal display As IntPtr, ByVal w As IntPtr, ByVal propagate As Boolean, ByVal mask As IntPtr, ByVal ev As Byte()) As Integer
    Declare Function XFlush Lib "libX11.so.6" (ByVal display As IntPtr) As Integer
    Declare Function XFree Lib "libX11.so.6" (ByVal data As IntPtr) As Integer
    Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal display As IntPtr) As Integer

    Const O_RDWR As Integer = 2
    Const O_NOCTTY As Integer = &H100
    Const CR As Char = ChrW(13)
    Const LF As Char = ChrW(10)
    Dim FirmwareVersion As String = "44.12"
    Const FLASH_START As Integer = &HA000
    Const FLASH_END As Integer = &H1FFFF

    Dim Port As Integer = 7
    Dim LinkDir As String = "."
    Dim StateDir As String = Nothing
    Dim LogFile As String = Nothing
    Dim InBootMode As Boolean
    Dim RecordSeconds As Integer = 3
    Dim ReplugSeconds As Integer = 3

    Dim Master As Integer = -1
    Dim SlaveKeep As Integer = -1
    ReadOnly WriteLock As New Object

    Dim Image(239) As Byte
    Dim Usage(20) As UInteger
    Dim Started As Date = Date.Now
    Dim KeyedAt As Date = Date.MinValue
    ReadOnly Flash(FLASH_END) As Byte

    ReadOnly Cmd As New StringBuilder
    Dim WritingImage As Boolean
    Dim WritePos As Integer
    Dim HexPending As String = ""
    Dim Recording As Timer

    Sub Main(ByVal args As String())
        For i = 0 To args.Length - 1
            Select Case args(i)
                Case "--port" : i += 1 : Port = CInt(args(i))
                Case "--dir" : i += 1 : LinkDir = args(i)
                Case "--state" : i += 1 : StateDir = args(i)
                Case "--log" : i += 1 : LogFile = args(i)
                Case "--boot" : InBootMode = True
                Case "--firmware" : i += 1 : FirmwareVersion = args(i)
                Case "--record-seconds" : i += 1 : RecordSeconds = CInt(args(i))
                Case "--replug-seconds" : i += 1 : ReplugSeconds = CInt(args(i))
            End Select
        Next
        LinkDir = Path.GetFullPath(LinkDir)
        If StateDir Is Nothing Then StateDir = LinkDir
        For i = 0 To FLASH_END : Flash(i) = &HFF : Next
        If File.Exists(StatePath("image")) Then
            Array.Copy(File.ReadAllBytes(StatePath("image")), Image, 240)
        Else
            Image = Defaults()
            SaveImage()
        End If
        If File.Exists(StatePath("usage")) Then
            Dim raw = File.ReadAllBytes(StatePath("usage"))
            For w = 0 To 20 : Usage(w) = BitConverter.ToUInt32(raw, w * 4) : Next
        Else
            Usage(9) = (30UI << 16) Or 25UI
        End If
        Usage(7) += 1UI
        SaveUsage()

        AddHandler Console.CancelKeyPress, Sub(s, e)
                                               Unplug()
                                               PostDeviceChange()
                                               Environment.Exit(0)
                                           End Sub
        Dim stdin As New Thread(Sub()
                                    Do
                                        Dim line = Console.ReadLine()
                                        If line Is Nothing Then Exit Sub
                                        Select Case line.Trim()
                                            Case "quit"
                                                SyncLock WriteLock
                                                    Unplug()
                                                End SyncLock
                                                PostDeviceChange()
                                                Environment.Exit(0)
                                            Case "unplug"
                                                SyncLock WriteLock
                                                    Unplug()
                                                End SyncLock
                                                Log("unplugged")
                                                PostDeviceChange()
                                            Case "plug"
                                                Plug()
                                                PostDeviceChange()
                                        End Select
                                    Loop
                                End Sub) With {.IsBackground = True}
        stdin.Start()

        Plug()
        Dim buf(255) As Byte
        Do
            Dim n = If(Master < 0, -1, read(Master, buf, New IntPtr(buf.Length)).ToInt32())
            If n <= 0 Then
                Thread.Sleep(20)
                Continue Do
            End If
            For k = 0 To n - 1
                If InBootMode Then HandleBoot(ChrW(buf(k))) Else HandleApp(ChrW(buf(k)))
            Next
        Loop
    End Sub

    Function StatePath(ByVal name As String) As String
        Return Path.Combine(StateDir, "repeater-" & name & ".bin")
    End Function

    ''' <summary>A settings image built from its named fields.</summary>
    Function Defaults() As Byte()
        Dim b(239) As Byte
        b(2) = 180                                          ' time-out timer
        b(4) = 10                                           ' Morse ID interval
        PutText(b, 5, "RPT1")                               ' Morse ID
        PutWord(b, 16, 450000000UI)                         ' frequency limits
        PutWord(b, 20, 470000000UI)
        PutText(b, 24, "450")                               ' alignment points, MHz
        PutText(b, 27, "470")
        b(30) = 120 : b(32) = 136                           ' auto balance low / high
        b(34) = 5 : b(35) = 100                             ' power increment, low power
        b(38) = 110 : b(40) = 130                           ' auto deviation low / high
        b(46) = Asc("M")                                    ' sub-band
        PutText(b, 47, "R465000001")                        ' serial number
        PutText(b, 96, "26") : PutText(b, 98, "05")         ' manufactured: year, week
        For i = 126 To 132 : b(i) = 128 : Next              ' trims and IF trim, 0 + 128
        b(133) = &HB                                        ' protocol mode: DMR
        PutText(b, 134, "465012500")                        ' TX frequency
        PutText(b, 143, "460012500")                        ' RX frequency
        b(160) = 200                                        ' TX power
        b(168) = 120                                        ' call hang time, 1/10 s
        PutWord(b, 170, 1UI)                                ' unit ID
        PutWord(b, 175, 16777215UI)                         ' destination ID: all call
        b(230) = 30                                         ' repeater hang time, 1/10 s
        b(232) = 1                                          ' colour code
        b(152) = ChannelValue(b, 30, 32, 465012500) : b(156) = ChannelValue(b, 38, 40, 465012500)
        Return b
    End Function

    Sub PutText(ByVal b As Byte(), ByVal at As Integer, ByVal text As String)
        Encoding.ASCII.GetBytes(text).CopyTo(b, at)
    End Sub

    Sub PutWord(ByVal b As Byte(), ByVal at As Integer, ByVal value As UInteger)
        BitConverter.GetBytes(value).CopyTo(b, at)
    End Sub

    Sub SaveImage()
        File.WriteAllBytes(StatePath("image"), Image)
    End Sub

    Sub SaveUsage()
        Dim raw(83) As Byte
        For w = 0 To 20 : BitConverter.GetBytes(Usage(w)).CopyTo(raw, w * 4) : Next
        File.WriteAllBytes(StatePath("usage"), raw)
    End Sub

    Sub Log(ByVal line As String)
        If LogFile IsNot Nothing Then File.AppendAllText(LogFile, line & vbLf)
    End Sub

    ' ---- the USB link ----

    Function DeviceId() As String
        Return "USB\VID_0425&PID_041C\5&2F1A&0&" & Port
    End Function

    Sub Plug()
        Master = posix_openpt(O_RDWR Or O_NOCTTY)
        grantpt(Master)
        unlockpt(Master)
        Dim slave = Marshal.PtrToStringAnsi(ptsname(Master))
        ' Kept open so the link survives the program closing its port.
        SlaveKeep = open(slave, O_RDWR Or O_NOCTTY)
        Dim termios(255) As Byte
        tcgetattr(SlaveKeep, termios)
        cfmakeraw(termios)
        tcsetattr(SlaveKeep, 0, termios)
        Dim link = Path.Combine(LinkDir, "COM" & Port)
        File.Delete(link)
        symlink(slave, link)
        EditTable(True)
        Log(If(InBootMode, "plugged in: boot loader", "plugged in: application") & " on " & slave)
    End Sub

    Sub Unplug()
        File.Delete(Path.Combine(LinkDir, "COM" & Port))
        EditTable(False)
        If SlaveKeep >= 0 Then close(SlaveKeep)
        If Master >= 0 Then close(Master)
        SlaveKeep = -1
        Master = -1
    End Sub

    Sub EditTable(ByVal add As Boolean)
        Dim table = Environment.GetEnvironmentVariable("QUARORIO_PNP_TABLE")
        If String.IsNullOrEmpty(table) Then Exit Sub
        Dim lines As New List(Of String)
        If File.Exists(table) Then lines.AddRange(File.ReadAllLines(table))
        lines.RemoveAll(Function(l) l.StartsWith(DeviceId() & vbTab))
        If add Then lines.Add(DeviceId() & vbTab & "USB Serial Device (COM" & Port & ")")
        File.WriteAllLines(table, lines)
    End Sub

    Sub Send(ByVal text As String)
        If text.Length = 0 Then Exit Sub
        Dim bytes = Encoding.GetEncoding(28591).GetBytes(text)
        SyncLock WriteLock
            If Master >= 0 Then write(Master, bytes, New IntPtr(bytes.Length))
        End SyncLock
    End Sub

    ''' <summary>The device goes away and comes back in the other mode. It goes once the program has
    ''' had the reply (its longest wait for one is a second).</summary>
    Sub Reenumerate()
        Thread.Sleep(1500)
        SyncLock WriteLock
            Unplug()
        End SyncLock
        Log("unplugged")
        PostDeviceChange()
        Thread.Sleep(ReplugSeconds * 1000)
        InBootMode = Not InBootMode
        Cmd.Clear()
        Plug()
        PostDeviceChange()
    End Sub

    ''' <summary>
    ''' WM_DEVICECHANGE with wParam 7 to every top-level window, as Windows broadcasts it. Mono's X11
    ''' driver takes a ClientMessage of type _SWF_PostMessageAtom as a posted message for the
    ''' window in data.l[0], its client window, the child of the top-level one.
    ''' </summary>
    Sub PostDeviceChange()
        Dim display = XOpenDisplay(IntPtr.Zero)
        If display = IntPtr.Zero Then Exit Sub
        Dim atom = XInternAtom(display, "_SWF_PostMessageAtom", False)
        For Each top In Children(display, XDefaultRootWindow(display))
            For Each client In Children(display, top)
                Dim ev(191) As Byte
                BitConverter.GetBytes(33).CopyTo(ev, 0)                     ' ClientMessage
                BitConverter.GetBytes(client.ToInt64()).CopyTo(ev, 32)
                BitConverter.GetBytes(atom.ToInt64()).CopyTo(ev, 40)
                BitConverter.GetBytes(32).CopyTo(ev, 48)
                BitConverter.GetBytes(client.ToInt64()).CopyTo(ev, 56)
                BitConverter.GetBytes(&H219L).CopyTo(ev, 64)                ' WM_DEVICECHANGE
                BitConverter.GetBytes(7L).CopyTo(ev, 72)                    ' DBT_DEVNODES_CHANGED
                XSendEvent(display, client, False, IntPtr.Zero, ev)
            Next
        Next
        XFlush(display)
        XCloseDisplay(display)
    End Sub

    Function Children(ByVal display As IntPtr, ByVal w As IntPtr) As List(Of IntPtr)
        Dim root, parent, list As IntPtr
        Dim count As Integer
        Dim found As New List(Of IntPtr)
        If XQueryTree(display, w, root, parent, list, count) <> 0 AndAlso list <> IntPtr.Zero Then
            For i = 0 To count - 1 : found.Add(Marshal.ReadIntPtr(list, i * IntPtr.Size)) : Next
            XFree(list)
        End If
        Return found
    End Function

    ' ---- application mode ----

    Sub HandleApp(ByVal c As Char)
        If c = CR Or c = LF Then
            Dim line = Cmd.ToString()
            Cmd.Clear()
            If WritingImage Then
                WritingImage = False
                SaveImage()
                Log(line & " (" & WritePos & " bytes)")
                Send(CR & LF)
            ElseIf line.Length > 0 Then
                Log(line)
                Send(LineReply(line))
            Else
                Send(CR & LF)
            End If
            Exit Sub
        End If
        If WritingImage Then
            Cmd.Append(c)
            Send(c & c)
            If Uri.IsHexDigit(c) AndAlso WritePos < 240 Then
                HexPending &= c
                If HexPending.Length = 2 Then
                    ' The serial number (bytes 47-56) is set in factory mode only.
                    If WritePos < 47 OrElse WritePos > 56 Then Image(WritePos) = Convert.ToByte(HexPending, 16)
                    WritePos += 1
                    HexPending = ""
                End If
            End If
            Exit Sub
        End If
        ' A command that has no terminator ends where the next one starts.
        If (c = "*"c Or c = "?"c) And Cmd.Length > 0 Then
            Log(Cmd.ToString())
            Cmd.Clear()
        End If
        Cmd.Append(c)
        Dim reply = CharReply(Cmd.ToString())
        Dim done = If(reply Is Nothing, Nothing, Cmd.ToString())
        If done IsNot Nothing Then
            Cmd.Clear()
            Log(done)
        End If
        Send(c & c & If(reply, ""))
        If done = "*77" Then Reenumerate()
    End Sub

    ''' <summary>The reply owed right after the echo of a command's last character, or Nothing
    ''' while the command goes on (or ends only at CR).</summary>
    Function CharReply(ByVal s As String) As String
        Select Case s
            Case "?" : Return ""
            Case "U" : Return UsageDump() & CR & LF
            Case "S00", "C00"
                WritingImage = True
                WritePos = 0
                HexPending = ""
                Return ""
        End Select
        If s.Length < 3 OrElse s(0) <> "*"c Then Return Nothing
        Dim code = s.Substring(1, 2)
        Dim arg = s.Substring(3)
        Select Case code
            Case "04", "42", "43", "78", "99"
                If code = "99" Then Image = Defaults() : SaveImage()
                Return CR & LF
            Case "07" : Return "PRINERIO-465DMR A01  "
            Case "08"
                Dim text As New StringBuilder
                For i = 0 To 239 : text.Append(ChrW(Image(i))) : Next
                Return text.Append(ChrW(0)).ToString()
            Case "09" : Return Image(133).ToString("X2") & CR & LF
            Case "13"
                Usage(0) += 1UI
                KeyedAt = Date.Now
                SaveUsage()
                Return CR & LF
            Case "14"
                If KeyedAt <> Date.MinValue Then
                    Dim secs = CUInt(Math.Max(1, Math.Round((Date.Now - KeyedAt).TotalSeconds)))
                    Usage(6) += secs
                    Usage(10) += secs << 16
                    KeyedAt = Date.MinValue
                    SaveUsage()
                End If
                Return CR & LF
            Case "77" : Return ""
            Case "02"
                ' Bytes are taken as each pair arrives after the four-digit address.
                If arg.Length >= 6 AndAlso arg.Length Mod 2 = 0 Then
                    Dim at = Convert.ToInt32(arg.Substring(0, 4), 16) + (arg.Length - 6) \ 2
                    If at < 240 Then Image(at) = Convert.ToByte(arg.Substring(arg.Length - 2), 16) : SaveImage()
                End If
                Return Nothing
        End Select
        Select Case code
            Case "15", "16", "17", "18", "19", "20", "46", "47", "61", "71", "79", "98", "24", "26", "27", "29", "60"
                If arg.Length < 2 Then Return Nothing
                Dim value = Convert.ToByte(arg, 16)
                Select Case code
                    Case "19" : Image(152) = value
                    Case "20" : Image(156) = value
                    Case "98" : Image(133) = value
                    Case "24", "26" : Image(If(code = "24", 30, 32)) = value : SaveImage()
                        Return ChannelValue(Image, 30, 32, ChannelHz()).ToString("X2") & CR & LF
                    Case "27", "29" : Image(If(code = "27", 38, 40)) = value : SaveImage()
                        Return ChannelValue(Image, 38, 40, ChannelHz()).ToString("X2") & CR & LF
                    Case "60"
                        If value = 1 Then
                            ' Recording ends when the radio unkeys; here after a few seconds.
                            Recording = New Timer(Sub(state) Send(CR & LF), Nothing, RecordSeconds * 1000, Timeout.Infinite)
                            Return ""
                        End If
                        If Recording IsNot Nothing Then Recording.Dispose()
                        Return ""
                End Select
                Return CR & LF
            Case "21", "22"
                If arg.Length < 9 Then Return Nothing
                Dim hz = CLng(arg)
                Return If(code = "21", ChannelValue(Image, 30, 32, hz), ChannelValue(Image, 38, 40, hz)).ToString("X2") & CR & LF
        End Select
        Return Nothing
    End Function

    ''' <summary>The reply owed at the CR or LF that ends a command.</summary>
    Function LineReply(ByVal line As String) As String
        If line = "V" Then Return FirmwareVersion & CR & LF
        If line = "Z" Then
            Array.Clear(Usage, 0, Usage.Length)
            SaveUsage()
            Return CR & LF
        End If
        If line.Length < 3 OrElse line(0) <> "*"c Then Return CR & LF
        Dim arg = line.Substring(3)
        Select Case line.Substring(1, 2)
            Case "00" : Log("reset")
            Case "01"
                If arg.Length >= 12 Then
                    Dim word = Convert.ToInt32(arg.Substring(0, 4), 16) \ 4
                    If word <= 20 Then Usage(word) = Convert.ToUInt32(arg.Substring(4, 8), 16) : SaveUsage()
                End If
            Case "06" : Return "Firmware " & FirmwareVersion & CR & LF
            Case "10"
                If Not File.Exists(StatePath("aux")) Then Return "NO AUX" & CR & LF
                Array.Copy(File.ReadAllBytes(StatePath("aux")), Image, 240)
                SaveImage()
                Return "OK AUX" & CR & LF
            Case "11" : File.WriteAllBytes(StatePath("aux"), Image)
            Case "44", "45"
                Return (Math.Abs(CInt(Val(arg))) * 16 And &HFFFF).ToString("X4") & CR & LF
        End Select
        Return CR & LF
    End Function

    Function ChannelHz() As Long
        Return CLng(Val(Encoding.ASCII.GetString(Image, 134, 9)))
    End Function

    ''' <summary>The balance or deviation at a frequency, along the line through the auto points at the
    ''' two alignment frequencies.</summary>
    Function ChannelValue(ByVal b As Byte(), ByVal lowAt As Integer, ByVal highAt As Integer, ByVal hz As Long) As Byte
        Dim fLow = Val(Encoding.ASCII.GetString(b, 24, 3)) * 1000000.0
        Dim fHigh = Val(Encoding.ASCII.GetString(b, 27, 3)) * 1000000.0
        If fHigh <= fLow Then Return b(lowAt)
        Dim v = b(lowAt) + (CDbl(b(highAt)) - b(lowAt)) * (hz - fLow) / (fHigh - fLow)
        Return CByte(Math.Max(0, Math.Min(255, Math.Round(v))))
    End Function

    Function UsageDump() As String
        Dim words As New List(Of UInteger)
        For w = 0 To 7 : words.Add(Usage(w)) : Next
        words(5) = Usage(5) + CUInt((Date.Now - Started).TotalSeconds)
        For w = 9 To 20 : words.Add(Usage(w)) : Next
        Return String.Concat(words.Select(Function(v) v.ToString("X8")))
    End Function

    ' ---- boot-loader mode ----

    Sub HandleBoot(ByVal c As Char)
        If Cmd.Length = 0 Then
            Select Case c
                Case "?"c : Send("!!") : Exit Sub
                Case "7"c : Send("792BT" & CR & LF) : Exit Sub
                Case "4"c
                    Log("4")
                    Send(If(ApplicationChecksOut(), "1", "0") & CR & LF)
                    Exit Sub
                Case "5"c, "8"c, "9"c
                    Log(c)
                    Send(c & "OK")
                    If c <> "5"c Then
                        Log(If(ApplicationChecksOut(), "application checks out", "application does not check out"))
                        Reenumerate()
                    End If
                    Exit Sub
                Case "2"c, "3"c
                Case Else
                    Send(".") : Exit Sub
            End Select
        End If
        Cmd.Append(c)
        Dim frame = Cmd.ToString()
        If frame(0) = "3"c AndAlso frame.Length = 15 Then
            Cmd.Clear()
            Dim ok = FrameCrcRight(frame, 7)
            Dim at = Convert.ToInt32(frame.Substring(1, 6), 16) * 256
            If ok And at >= FLASH_START And at + 1023 <= FLASH_END Then
                For i = at To at + 1023 : Flash(i) = &HFF : Next
            End If
            Log("erase " & at.ToString("X6") & If(ok, " ok", " bad crc"))
            Send(If(ok, "31", "30"))
        ElseIf frame(0) = "2"c Then
            If frame.Length = 2063 Then
                Cmd.Clear()
                Dim ok = FrameCrcRight(frame, 2055)
                Dim at = Convert.ToInt32(frame.Substring(1, 6), 16) * 256
                If ok And at >= FLASH_START And at + 1023 <= FLASH_END Then
                    For i = 0 To 1023 : Flash(at + i) = Convert.ToByte(frame.Substring(7 + i * 2, 2), 16) : Next
                End If
                Log("write " & at.ToString("X6") & If(ok, " ok", " bad crc"))
                Send(If(ok, "CRC1" & LF, "CRC0" & LF))
            ElseIf frame.Length Mod 16 = 0 Then
                Send("PP")
            End If
        End If
    End Sub

    Function FrameCrcRight(ByVal frame As String, ByVal covered As Integer) As Boolean
        Return Crc32(Encoding.ASCII.GetBytes(frame.Substring(0, covered))).ToString("X8") = frame.Substring(covered, 8).ToUpperInvariant()
    End Function

    Function Crc32(ByVal data As IEnumerable(Of Byte)) As UInteger
        Dim crc = &HFFFFFFFFUI
        For Each b In data
            crc = crc Xor b
            For k = 1 To 8
                crc = If((crc And 1UI) <> 0, (crc >> 1) Xor &HEDB88320UI, crc >> 1)
            Next
        Next
        Return Not crc
    End Function

    ''' <summary>
    ''' The application ends with its start address, the CRC it must have and four patch bytes, then
    ''' four more bytes; the CRC-32 from the start to its last byte must equal the stored one.
    ''' </summary>
    Function ApplicationChecksOut() As Boolean
        Dim marker = BitConverter.GetBytes(FLASH_START)
        Array.Reverse(marker)
        Dim last = FLASH_END
        Do While last > FLASH_START AndAlso Flash(last) = &HFF
            last -= 1
        Loop
        For p = Math.Min(last, FLASH_END - 15) To FLASH_START Step -1
            If Flash(p) = marker(0) AndAlso Flash(p + 1) = marker(1) AndAlso Flash(p + 2) = marker(2) AndAlso Flash(p + 3) = marker(3) Then
                Dim wanted = (CUInt(Flash(p + 4)) << 24) Or (CUInt(Flash(p + 5)) << 16) Or (CUInt(Flash(p + 6)) << 8) Or Flash(p + 7)
                If Crc32(New ArraySegment(Of Byte)(Flash, FLASH_START, p + 16 - FLASH_START)) = wanted Then Return True
            End If
        Next
        Return False
    End Function
End Module
