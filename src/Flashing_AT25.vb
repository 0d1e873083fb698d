''' <summary>
''' Streams an S-record file to the device over frmMain.SerialPort1, one character at a time, while
''' showing progress on the main form. Process_srec_for_AT25 reads the file twice: the first pass
''' counts lines for the progress bar, and the second sends each record line with its leading "S"
''' changed to "N". Each line goes through AT25SerialPort1_Write, which hands single characters to
''' SendFChar. SendFChar waits briefly for an echoed reply and stores it in Echo.
''' </summary>
Module Flashing_AT25
    Public sData As String
    Public buffer As String
    Public crc32Table(256) As Double
    Public Start_of_App As Integer = 0
    Public u32wantedcrc As String = "00000100"
    Public crc32Result As Double
    Public checksum As Double
    Public check_nonFF As Double
    Public Srec_image(4096) As Byte
    Public PflashAddress As Integer
    Public gf As UInteger = &HDB710641UI
    Public SerialPort1_Write_Length As Integer
    Public DoFlash As Boolean = True
    Public LastRecord As Integer
    Public print_debug As Boolean
    Public r_uinteger As UInteger
    Public OutFilename As String
    Dim fileNo As Short
    Dim StatusBarUpdates As Boolean

    Public Sub Process_srec_for_AT25(ByVal Filename As String)
        ' An empty name returns before any part of the form is touched.
        If Filename = "" Then Exit Sub
        Dim fp As System.IO.StreamReader
        Dim MaxLen As Integer = 0
        Dim rec_asc As String
        Dim Rec_count As Integer
        Dim pf As Integer

        fp = My.Computer.FileSystem.OpenTextFileReader(Filename)
        ' Only names ending in SREC, HEX or S19, in either case, are counted or sent.
        If UCase(Microsoft.VisualBasic.Right(Filename, 4)) = "SREC" Or UCase(Microsoft.VisualBasic.Right(Filename, 3)) = "HEX" Or UCase(Microsoft.VisualBasic.Right(Filename, 3)) = "S19" Then
            Do While fp.EndOfStream <> True
                rec_asc = fp.ReadLine()
                ' MaxLen counts every line, including those that are not sent, so it is the
                ' progress denominator.
                MaxLen = MaxLen + 1
            Loop
        End If

        frmMain.lblStatusBar.Text = "Flashing AT25 with NXDN voice Packets"

        frmMain.LabelStatus.Text = "Flashing AT25"
        frmMain.ProgressBar.Visible = True
        frmMain.ProgressBar.Value = 0
        frmMain.FrameStatus.BringToFront()
        frmMain.ProgressBar.Refresh()
        frmMain.Refresh()
        Rec_count = 0

        fp.Close()
        fp = My.Computer.FileSystem.OpenTextFileReader(Filename)

        If UCase(Microsoft.VisualBasic.Right(Filename, 4)) = "SREC" Or UCase(Microsoft.VisualBasic.Right(Filename, 3)) = "HEX" Or UCase(Microsoft.VisualBasic.Right(Filename, 3)) = "S19" Then
            Do While fp.EndOfStream <> True
                ' Example: after 50 of 200 lines the bar shows 25. The loop runs only if the first
                ' pass counted at least one line, so MaxLen is never zero here.
                pf = Fix((Rec_count / MaxLen) * 100)
                frmMain.ProgressBar.Value = pf
                frmMain.ProgressBar.Refresh()
                rec_asc = fp.ReadLine()
                If Microsoft.VisualBasic.Left(rec_asc, 1) = "S" Then

                    ' Example: "S1130000..." is sent as "N1130000...".
                    rec_asc = "N" & Microsoft.VisualBasic.Right(rec_asc, Microsoft.VisualBasic.Len(rec_asc) - 1)
                    AT25SerialPort1_Write(rec_asc)
                    Sleep(10)
                End If
                Rec_count = Rec_count + 1
            Loop
        End If
        fp.Close()
        ' Restores the cursor that SendFChar switches to a wait cursor on every call.
        frmMain.Cursor = Cursors.Default
        frmMain.ProgressBar.Visible = False
        frmMain.FrameStatus.SendToBack()

        Flash_result = True
        MsgBox("Successfully flashed File.", , "Programming Successful!")
    End Sub

    ''' <summary>
    ''' Sends one character per SendFChar call, each waiting for one echoed byte or up to one
    ''' second; an empty string sends nothing.
    ''' </summary>
    Public Sub AT25SerialPort1_Write(ByVal sbuffer As String)
        SerialPort1_Write_Length = Len(sbuffer)
        Dim i As Integer = 1
        Do While SerialPort1_Write_Length <> 0
            Dim onechar As String = Mid(sbuffer, i, 1)
            SendFChar(onechar, 1, 1, Echo)
            i += 1
            SerialPort1_Write_Length -= 1
        Loop
    End Sub

    ''' <summary>
    ''' count is the number of reply bytes to wait for and waittime is a limit in seconds, measured
    ''' with Timer, which counts seconds since midnight.
    ''' </summary>
    Public Sub SendFChar(ByVal Out As String, Optional ByVal count As Integer = 2, Optional ByVal waittime As Integer = 1, Optional ByRef Rsp As String = "")
        Dim BytesRead As Integer
        Dim inbuf() As Byte
        Dim numreported As Double
        Dim time1 As Double
        Dim i As Integer

        Dim ix As Int16 = 1
        Echo = ""

        frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor

        If frmMain.SerialPort1.IsOpen = False Then
            SetSerialPort()
        End If

        ' Clearing both buffers first means only bytes arriving after this write count toward the
        ' reply.
        frmMain.SerialPort1.DiscardInBuffer()
        frmMain.SerialPort1.DiscardOutBuffer()
        frmMain.SerialPort1.Write(Out)

        time1 = Timer
        ' Polls until count bytes have arrived or waittime seconds have passed, whichever comes
        ' first. Timer going back to 0 at midnight also ends the wait.
        Do
            BytesRead = frmMain.SerialPort1.BytesToRead
            numreported = Timer
        Loop Until BytesRead >= count Or numreported > time1 + waittime Or numreported < time1

        ' Read again because more bytes may have arrived after the loop ended.
        BytesRead = frmMain.SerialPort1.BytesToRead
        ' This local inbuf hides any inbuf declared elsewhere, so the data buffer used by
        ' DiskLayer is left untouched.
        ReDim inbuf(BytesRead)
        ' With no reply, Echo stays empty and Rsp is not assigned.
        If BytesRead = 0 Then Exit Sub

        frmMain.SerialPort1.Read(inbuf, 0, BytesRead)

        ' Turns each byte into a character; for example, bytes 78 and 49 give "N1".
        Echo = Chr(inbuf(0))
        For i = 1 To BytesRead - 1
            Echo = Echo & Chr(inbuf(i))
        Next

        Rsp = Echo
    End Sub

End Module
