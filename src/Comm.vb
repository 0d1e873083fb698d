''' <summary>
''' Talks to a radio over frmMain.SerialPort1 and converts between the radio's 241-byte memory image
''' and the t_Radio structure. For detection, PingRadio sends "?" through SendChar; ListenForModel
''' then reads the whole image into inbuf and queries the model and firmware text. RecallRadioData
''' and InBuftoRadioData decode inbuf into fields. For programming, RadioDataToOutbuf starts from
''' inbuf, overlays the edited values into outBuf and mirrors them to DestRadio; ProgramRadio then
''' streams outBuf to the radio as hex characters. The routines share the module fields Echo, inbuf,
''' outBuf and outBufCtr, so inbuf must hold this radio's image before anything is written back.
''' </summary>
Module Comm
    Private StatusBarUpdates As Boolean
    ''' <summary>
    ''' Latest reply text. Most callers pass this field as the ByRef reply argument of SendChar or
    ''' SendCommandToRadio, so each call overwrites it.
    ''' </summary>
    Public Echo As String
    Public Echo2 As String
    ''' <summary>
    ''' Memory image as read from the radio, indexes 0 to 240 (241 bytes). Multi-byte values are
    ''' stored low byte first. ListenForModel fills it, InBuftoRadioData decodes it, and
    ''' RadioDataToOutbuf uses it as the base for outBuf.
    ''' </summary>
    Public inbuf(0 To 240) As Byte
    ''' <summary>
    ''' Image to be written, same layout as inbuf. RadioDataToOutbuf builds it and ProgramRadio
    ''' streams it.
    ''' </summary>
    Public outBuf(0 To 240) As Byte
    ''' <summary>
    ''' Index of the next outBuf byte that ProgramRadio will send.
    ''' </summary>
    Public outBufCtr As Short
    ''' <summary>
    ''' Raw bytes from the most recent SendChar2 read.
    ''' </summary>
    Public ByteBuffer2() As Byte
    ''' <summary>
    ''' Win32 Sleep blocks the calling UI thread for the given milliseconds. No window messages are
    ''' processed during that time.
    ''' </summary>
    Declare Sub Sleep Lib "kernel32.dll" (dwMilliseconds As Integer)

    ''' <summary>
    ''' Returns True only when readRadioData succeeds and FileCancel is not set. In that case it
    ''' decodes inbuf into RadioData and then stamps the model with RadioType.
    ''' </summary>
    Public Function RecallRadioData() As Boolean

        If Not readRadioData() Then
            Return False
        Else
            If FileCancel = False Then
                InBuftoRadioData(RadioData, inbuf)
                RadioData.ReadOnlys.RMODEL = RadioType
                Return True
            Else
                Return False    'User canceled operation
            End If

        End If

    End Function

    ''' <summary>
    ''' Pings radio. ie. sends question mark to radio. Returns true if radio responds.
    ''' </summary>

    Public Function PingRadio() As Boolean
        ' Pings repeatedly until a two-second deadline measured with Timer, which counts seconds.
        ' Each SendChar waits up to 500 ms for a two-character echo. "??" means the radio is
        ' alive. "!!" jumps to the firmware prompt. Any other reply, including none, triggers
        ' another ping.
        Dim Retries, numxmit As Short
        Dim Timernum As Single
        Retries = 0
        PingRadio = False
        numxmit = 0
        Timernum = Timer
        Do
            SendChar("?", 2, 500, Echo)        'Pings radio...
            If Echo = "??" Then
                PingRadio = True
                Return True
            ElseIf Echo = "!!" Then
                GoTo CorruptRadio
            End If

            ' When the deadline passes, the function returns the False preset above.
            If Timer >= Timernum + 2 Then 'No response
                Exit Function
            End If

        Loop

' Reached only from the "!!" branch, and it returns False whatever the user answers. Answering Yes
' sets InBoot and opens the firmware upgrade on the main form.
CorruptRadio:
        If MsgBox("Firmware in the radio is corrupt. A re-flash of the radio is needed." & vbNewLine &
                  "Please contact Customer Service for assistance. Do you wish to" & vbNewLine &
                  "re-flash the radio at this time?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical,
                  "Bad Firmware!") = MsgBoxResult.Yes Then
            InBoot = True
            frmMain.EnterUpgradeFirmware()
        End If

    End Function

    ''' <summary>
    ''' Listens for radio model once ID has been acquired - returns True if model recognized by program.
    ''' </summary>

    Public Function ListenForModel(ByRef RType As Byte, ByRef Name As String,
                                   ByRef Rev As Single,
                                   ByRef mem_map_id As Short) As Boolean
        ' Moves the progress bar through 25, 50 and 100 as it works: ping, then read the full
        ' image with "*08", then query the model and firmware. It fills Name, Rev, RType and
        ' mem_map_id through ByRef parameters. It returns True whenever the model reply is long
        ' enough, even when the name ends up "Unrecognized", so callers must check Name too.
        Dim tempNum As Integer
        Dim VerStr As String
        Dim Ctr, idx As Integer
        VerStr = ""
        mem_map_id = 0
        ListenForModel = False
        'enable status bar    
        frmMain.lblStatusBar.Visible = True
        frmMain.UpdateStatusBarText("Pinging Radio, Retrieving Model Information and Firmware Rev...")
        frmMain.ProgressBar.Visible = True 'turn on progressbar
        frmMain.ProgressBar.Value = 25
        If Not PingRadio() Then
            ResetStatusBar()
            Beep()
            Exit Function
        End If
        frmMain.ProgressBar.Value = 50
        Sleep(100)
        Echo = ""
        Ctr = 482   'read/write all of eeprom
        SendCommandToRadio("*08", 247, Echo)
        ' The image starts at reply character 7, so a reply shorter than 247 characters cannot
        ' hold all 241 bytes. The function then returns False and inbuf keeps its old contents.
        If Len(Echo) < 247 Then
            ListenForModel = False
            Exit Function
        End If
        ' Mid is 1-based, so tempNum 0 reads reply character 7 and tempNum 240 reads character
        ' 247. Asc turns each character back into a byte value.
        For tempNum = 0 To 240
            inbuf(tempNum) = Asc(Mid(Echo, tempNum + 7, 1))
        Next tempNum

        RType = 21
        idx = 0
        frmMain.ProgressBar.Value = 100

        Sleep(300)
        ' The model query expects 26 characters and allows 500 ms per character sent.
        SendChar(cmd_Get_Model, 26, 500, Echo)
        tempNum = Len(Echo)
        ' The first six characters are dropped before the name search. For example, a 26-character
        ' reply leaves 20 characters to search.
        If Len(Echo) > 17 Then
            Echo = Microsoft.VisualBasic.Right(Echo, Len(Echo) - 6)
            ' InStr returns the match position, and any nonzero position counts as True here.
            If InStr(Echo, "PRINERIO-465DMR") Then
                Name = "PRINERIO-465DMR"
            ElseIf InStr(Echo, "PRINERIO-465NX") Then
                Name = "PRINERIO-465NX"
            Else
                frmMain.UpdateStatusBarText("PRINERIO-465DMR Unrecognized.")
                Name = "Unrecognized"
            End If
            ' The firmware query is sent with a trailing carriage return and expects 33 characters
            ' back.
            SendChar(cmd_Get_FirmwareVers & Chr(13), 33, 500, Echo) 'software version
            ' The version is the 5 characters from "44.", e.g. "44.12" gives Rev 44.12. A reply
            ' without "44." leaves it empty.
            If InStr(Echo, "44.") Then VerStr = Mid(Echo, InStr(Echo, "44."), 5)
            Rev = Val(VerStr)
            RadioData.ProductID.FirmwareVersion = VerStr
            ' mem_map_id is set only on this path and stays 0 otherwise. ProgramRadio chooses how
            ' many bytes to stream from this value.
            mem_map_id = 105

            ListenForModel = True
        Else
            Name = "Unrecognized"
        End If

    End Function


    ''' <summary>
    ''' Listens for radio model once ID has been acquired, and Non-Disruption msg has been acknowledged - returns True if model recognized by program.
    ''' </summary>

    Public Function ListenForModelND(ByRef RType As Byte, ByRef Name As String,
                                   ByRef Rev As Single,
                                   ByRef mem_map_id As Short) As Boolean

        ' Does the same detection as ListenForModel but without the progress-bar stages and
        ' without reading the memory image. The firmware text comes from a "V" command, and
        ' mem_map_id is set to 100, the value ProgramRadio maps to a 240-byte write.
        mem_map_id = 0
        ListenForModelND = False 'Initialize variable to false

        frmMain.UpdateStatusBarText("Pinging Radio, Retrieving Model Information and Firmware Rev...")

        If Not PingRadio() Then
            ResetStatusBar()
            Beep()
            Exit Function
        End If

        SendChar(cmd_Get_Model, 26, 500, Echo)
        If Len(Echo) > 17 Then
            Echo = Microsoft.VisualBasic.Right(Echo, Len(Echo) - 6)
            ' Only one model string is recognised in this variant. Any other reply of the right
            ' length yields "Unrecognized" but still returns True.
            If InStr(Echo, "PRINERIO-465DMR") Then
                Name = "PRINERIO-465DMR"
            Else
                Name = "Unrecognized"
            End If
            ' The "V" reply is expected to be 6 characters. Mid(Echo, 3, 4) keeps characters 3 to
            ' 6. For example, "xx1.25" gives "1.25", which becomes Rev 1.25.
            SendChar("V" & Chr(13), 6, 500, Echo)  'software version
            If Len(Echo) > 5 Then
                Echo = Mid(Echo, 3, 4)
            Else
                Echo = "0.00"
            End If
            ' Converting non-numeric text to Single throws, and the Catch turns that into Rev 0.
            Try
                Rev = CType(Echo, Single)
            Catch ex As Exception
                Rev = 0          'set to unrecognized if conversion fails due to error
            End Try
            RType = 21
            mem_map_id = 100
            ListenForModelND = True
        Else
            Name = "Unrecognized"
        End If

    End Function

    ''' <summary>
    ''' Programs radio with data
    ''' </summary>

    Public Function ProgramRadio(ByRef crd As t_Radio, ByRef RType As Byte, ByRef Name As String, ByRef Rev As Single,
                                 ByRef mem_map_id As Short) As Boolean
        ' Chooses the read-only command by mode and builds outBuf from crd and inbuf. It then
        ' switches the radio with that command, streams each byte as two hex characters, and
        ' finishes with a carriage return. It returns False if outBuf cannot be built or the radio
        ' never acknowledges the command.
        Dim ReadOnlyCmd, ReadOnlyCmd_Ack As String
        Dim ctr, x, numEEReads As Short
        ' With the CC mode box checked it sends "C00" and expects "CC0000". Otherwise it sends
        ' "S00" and expects "SS0000".
        If frmMain.cbCCmode.Checked = True Then
            ReadOnlyCmd = "C00"
            ReadOnlyCmd_Ack = "CC0000"
        Else
            ReadOnlyCmd = "S00"
            ReadOnlyCmd_Ack = "SS0000"
        End If
        frmMain.UpdateStatusBarText("Sending Current Data to Radio...")
        frmMain.ProgressBar.Visible = True      'turn on progressbar
        frmMain.lblStatusBar.Visible = True     'turn on progress message

        ' RadioDataToOutbuf copies inbuf first, so every byte not overwritten from crd or the form
        ' goes back to the radio exactly as it was read.
        If Not RadioDataToOutbuf(crd, RType, Name, Rev, mem_map_id, inbuf) = True Then
            Beep()
            ResetStatusBar()
            MsgBox("Error forming output data...", MsgBoxStyle.OkCancel, "Output Data Error")
            Return False
        End If

        ' Each reply that does not match the expected acknowledgement increments ctr, and the
        ' fourth mismatch aborts with False. For example, three bad replies followed by a good one
        ' still continue to the write.
        ctr = 0
        Flashing_process = True
        Do
            SendCommandToRadio(ReadOnlyCmd, 2, Echo)
            If Echo <> ReadOnlyCmd_Ack Then
                ctr = ctr + 1   'increment counter
                If ctr > 3 Then
                    ResetStatusBar()
                    Return False
                End If
            End If
            Sleep(50)       'Sleep 50 mS between attempts, if there's a problem

        Loop Until Echo = ReadOnlyCmd_Ack        'Put radio into read only EE

        outBufCtr = 0

        ' numEEReads is the number of bytes streamed. For mem_map_id 100 that is 240, covering
        ' outBuf indexes 0 to 239.
        Select Case mem_map_id
            Case 100
                numEEReads = 240    'Non read-only eeprom
        End Select

        Do
            ' Each byte goes out as two hex characters in separate SendChar calls, high digit
            ' first. For 0x05, formattedHex gives "05" and its left character "0" is sent. Hex
            ' gives "5" and its right character "5" is sent second.
            SendChar(Left(formattedHex(outBuf(outBufCtr), 2), 1), 2, 20, Echo)  'send first char of 2-char string
            ' SendChar clears Flashing_process in its error handler. Setting outBufCtr to
            ' numEEReads then ends the loop after this pass.
            If Not Flashing_process Then    'Check abort status (?)
                MsgBox("Error Updating Repeater", MsgBoxStyle.OkCancel)
                outBufCtr = numEEReads
            Else
                SendChar(Microsoft.VisualBasic.Right(Hex(outBuf(outBufCtr)), 1), 2, 10, Echo)   'send second char of 2-char string
                If Not Flashing_process Then    'check abort status (?)
                    MsgBox("Error Updating Repeater", MsgBoxStyle.OkCancel)
                    outBufCtr = numEEReads
                End If
            End If

            Sleep(5)

            outBufCtr = outBufCtr + 1

            ' Dividing by numEEReads + 5 keeps the bar below 100 during the loop. For example,
            ' with 240 bytes, after 120 bytes Int(120 / 245 * 100) = 48, and after the last byte
            ' it is 97.
            x = Int(outBufCtr / (numEEReads + 5) * 100)
            frmMain.ProgressBar.Value = CInt(x)

            If x > 50 And x < 75 Then
                x = x
            End If

        Loop While (outBufCtr < numEEReads)

        ' The final carriage return expects a four-character reply within 50 ms.
        SendChar(Chr(13), 4, 50, Echo)  'Reset radio
        Sleep(15)

        ResetStatusBar()

        Return True

    End Function

    ''' <summary>
    ''' Sets Serial Port Object Parameters, and opens port
    ''' </summary>

    Public Function SetSerialPort() As Boolean
        ' If the port is open, it discards both buffers and closes it. It then applies the fixed
        ' settings: COM plus USBComPort, 115200 baud, 8 data bits, no parity, one stop bit, no
        ' handshake, DTR on. After that it opens the port. A failed open jumps back to RetryPort,
        ' which closes the port and repeats the setup. The third failure marks the status label
        ' "Dis-Connected" and returns False.
        Dim ErrCount As Short = 0
        '======================================================================
        'USB Version
        SetSerialPort = True

        If frmMain.SerialPort1.IsOpen Then
            frmMain.SerialPort1.DiscardInBuffer()
            frmMain.SerialPort1.DiscardOutBuffer()
            ' Lets pending UI messages run before the port is closed.
            System.Windows.Forms.Application.DoEvents()
RetryPort:
            Try
                frmMain.SerialPort1.Close()

            Catch ex As Exception

            Finally
                System.Windows.Forms.Application.DoEvents()

            End Try
        End If

        ' The port number comes from the module-level USBComPort value.
        frmMain.SerialPort1.PortName = "COM" & USBComPort
        frmMain.SerialPort1.BaudRate = 115200
        frmMain.SerialPort1.DtrEnable = True
        frmMain.SerialPort1.Parity = IO.Ports.Parity.None
        frmMain.SerialPort1.DataBits = 8
        frmMain.SerialPort1.WriteTimeout = 1500
        frmMain.SerialPort1.StopBits = IO.Ports.StopBits.One
        frmMain.SerialPort1.Handshake = IO.Ports.Handshake.None
        ' Code page 1252 is single-byte, so writing a one-character string sends one byte and each
        ' received byte reads back as one character.
        frmMain.SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)

        Try
            frmMain.SerialPort1.Open()
        Catch ex As Exception
            ' ErrCount is not reset on the retry path, so it counts failures across retries: the
            ' first and second failures retry, and the third gives up.
            ErrCount = ErrCount + 1
            If ErrCount >= 3 Then
                SetSerialPort = False
                frmMain.lblComStatus.Text = "Dis-Connected"
                frmMain.lblComStatus.ForeColor = System.Drawing.Color.Red
                Exit Function
            End If
            GoTo RetryPort
        Finally

        End Try

        ' Refresh repaints the label at once, because the serial work that follows can block the
        ' UI thread.
        frmMain.lblComStatus.Text = "Connected"
        frmMain.lblComStatus.ForeColor = System.Drawing.Color.Black
        frmMain.lblComStatus.Refresh()
        SetSerialPort = True

    End Function

    ''' <summary>
    ''' Sets Progress Bar on screen
    ''' </summary>

    Public Sub SetStatusBar()
        ' Shows the status frame in front of other controls with the progress bar at zero, and
        ' repaints so it appears before blocking work starts.
        frmMain.FrameStatus.Visible = True
        frmMain.ProgressBar.Value = 0
        frmMain.FrameStatus.BringToFront()
        frmMain.Refresh()

    End Sub

    ''' <summary>
    ''' Resets Progress Bar on screen
    ''' </summary>

    Public Sub ResetStatusBar()
        ' Hides the status frame behind other controls. Detection and programming call this on
        ' both success and failure paths.
        frmMain.FrameStatus.Visible = False
        frmMain.FrameStatus.SendToBack()
        frmMain.Refresh()

    End Sub

    ''' <summary>
    ''' Sets both status labels and repaints immediately, so the text is visible during blocking
    ''' serial calls that follow.
    ''' </summary>
    Public Sub UpdateMessageStatusBarText(ByRef inTxt As String, ByRef inTxt2 As String)
        frmMain.LabelStatus.Text = inTxt
        frmMain.lblStatusBar.Text = inTxt2
        frmMain.Refresh()
    End Sub

    ''' <summary>
    ''' Decodes inbuf into crd. Each region sits in its own Try, so a bad region only shows a
    ''' message naming its hex location range and decoding continues with the next. A failure inside
    ''' a region skips the remaining assignments in that region. Some values go to the global
    ''' RadioData or to EEModelNum instead of crd. RetFlag is never changed, so the result is True
    ''' even after a corrupt-region message.
    ''' </summary>
    Public Function InBuftoRadioData(ByRef crd As t_Radio, ByRef inbuf() As Byte) As Boolean
        Dim INSADDR(8) As Byte
        Dim mval, loval, j As Integer
        Dim i As Integer
        Dim RetFlag As Boolean
        Dim StrVal As String
        RetFlag = True
        reading = True

        InBuftoRadioData = False
        Try
            crd.FeaturesAndOptions.stFlags = inbuf(0)
            ' Bit value 2 of the flags byte set means LowVoltMsg False, and clear means True. For
            ' example, 0x02 gives False and 0x00 gives True. RadioDataToOutbuf writes the same bit
            ' back.
            crd.FeaturesAndOptions.LowVoltMsg = IIf(crd.FeaturesAndOptions.stFlags And 2, False, True)

        Catch ex As Exception
            MsgBox("Location ""00"" Corrupt", MsgBoxStyle.Information)

        End Try

        Try

            crd.FeaturesAndOptions.TX_Timout = inbuf(2)
            crd.FeaturesAndOptions.ID_TX_Interval = inbuf(4)

        Catch ex As Exception
            MsgBox("Location ""02 - 04"" Corrupt", MsgBoxStyle.Information)

        End Try

        Try
            crd.FeaturesAndOptions.MorseCodeID = ""
            ' Bytes 5 to 12 hold up to eight ID characters. Zero bytes are skipped rather than
            ' ending the string.
            For i = 5 To 12
                If inbuf(i) Then
                    crd.FeaturesAndOptions.MorseCodeID = crd.FeaturesAndOptions.MorseCodeID & Chr(inbuf(i))
                End If
            Next

        Catch ex As Exception
            MsgBox("Morse Code ID Corrupt", MsgBoxStyle.Information)

        End Try


        Try

            ' The limits are 32-bit little-endian values at bytes 16 to 19 and 20 to 23, kept as
            ' text. CDbl keeps the top byte from overflowing Integer arithmetic. For example,
            ' bytes 0x40, 0x42, 0x0F, 0x00 give 64 + 16896 + 983040 = 1000000.
            crd.ReadOnlys.FREQLOWLIM = CStr(inbuf(19) * CDbl(65536 * 256) + inbuf(18) * 65536 +
                                                inbuf(17) * 256 + inbuf(16))
            crd.ReadOnlys.FREQHILIM = CStr(inbuf(23) * CDbl(65536 * 256) + inbuf(22) * 65536 +
                                                inbuf(21) * 256 + inbuf(20))

        Catch ex As Exception
            MsgBox("Location ""10 - 17"" Corrupt", MsgBoxStyle.Information)

        End Try

        Try

            ' Each address range is three ASCII characters: high at 27 to 29, low at 24 to 26.
            crd.ReadOnlys.RADFRQH = Chr(inbuf(27)) & Chr(inbuf(28)) & Chr(inbuf(29))  'Address range high

            crd.ReadOnlys.RADFRQL = Chr(inbuf(24)) & Chr(inbuf(25)) & Chr(inbuf(26))  'Address range low

            ' Only the even byte of each of these pairs is read. RadioDataToOutbuf writes zero
            ' into the odd partner bytes.
            crd.FreqInfo.AutoBalLow = inbuf(30)
            crd.FreqInfo.AutoBalHigh = inbuf(32)

            crd.FeaturesAndOptions.TX_Power_Increment = inbuf(34)
            crd.FeaturesAndOptions.Low_TX_Power = inbuf(35)
            crd.FreqInfo.AutoDevLow = inbuf(38)
            crd.FreqInfo.AutoDevHigh = inbuf(40)


        Catch ex As Exception
            MsgBox("Location ""18 - 2D"" Corrupt", MsgBoxStyle.Information)
        End Try

        'Extended model numbers applicable to PRINERIO900 - but could expand to others
        Try

            ' The serial number keeps all ten characters at bytes 47 to 56, including zeros. The
            ' customer ID skips zero bytes, like the Morse ID.
            EEModelNum(1) = Chr(inbuf(46))
            StrVal = ""

            For i = 47 To 56
                StrVal = StrVal + Chr(inbuf(i))
            Next i
            crd.ProductID.RadioSerialNum = StrVal

            crd.ProductID.CustomerIDNum = ""
            For i = 57 To 91
                If inbuf(i) Then
                    crd.ProductID.CustomerIDNum = crd.ProductID.CustomerIDNum & Chr(inbuf(i))
                End If
            Next

            StrVal = ""

            ' Bytes 96 to 97 (year) and 98 to 99 (week) are two ASCII digits parsed by CByte; for
            ' example "12" gives 12. Two zero bytes are read as "00". Any other non-digit text
            ' throws, and the message for this region is shown.
            For i = 96 To 97
                StrVal = StrVal + Chr(inbuf(i))
            Next i
            If StrVal = Chr(0) & Chr(0) Then
                StrVal = "00"  'Year, if applicable
            End If

            RadioData.ReadOnlys.EEDOMYR = CByte(StrVal)
            StrVal = ""
            For i = 98 To 99
                StrVal = StrVal & Chr(inbuf(i))

            Next
            If StrVal = Chr(0) & Chr(0) Then
                StrVal = "00"
            End If
            RadioData.ReadOnlys.EEDOMWK = CByte(StrVal)

        Catch ex As Exception
            MsgBox("Location ""2E - 63"" Corrupt", MsgBoxStyle.Information)

        End Try

        Try
            ' When CarrierdetectEn is False these fields are not touched, so crd keeps its earlier
            ' values. Signed values are stored as 65536 minus the magnitude. For example, high
            ' 0xFF and low 0xF6 give 65526, so j = 10 and the field gets -10. A stored 0 decodes
            ' as -65536.
            If CarrierdetectEn = True Then
                mval = inbuf(119) * 256   'Load high, carrier detect off
                loval = inbuf(118)
                j = 65536 - (mval + loval)
                crd.FreqInfo.RxCDoff = -j

                mval = inbuf(121) * 256   'Load high, low limit
                loval = inbuf(120)
                ' The low-limit pair is shown raw on lblLowCal and then read again into
                ' CdLowAdcCounts.
                frmMain.lblLowCal.Text = mval + loval

                mval = inbuf(121) * 256
                loval = inbuf(120)
                crd.FreqInfo.CdLowAdcCounts = (mval + loval)

                mval = inbuf(123) * 256 'High RX (-) trim, carrier detect On
                loval = inbuf(122)
                j = 65536 - (mval + loval)
                crd.FreqInfo.RxCDon = -j

                mval = inbuf(125) * 256 'High RX (-) trim, high limit
                loval = inbuf(124)
                crd.FreqInfo.CdhighAdcCounts = (mval + loval)
            End If

            ' Trims are stored offset by 128, giving a range of -128 to 127. For example, byte 128
            ' gives 0 and byte 100 gives -28. RadioDataToOutbuf adds the 128 back.
            crd.FreqInfo.TxTrim = inbuf(126) - 128
            crd.FreqInfo.RxTrim = inbuf(127) - 128

            crd.FreqInfo.TxCminus = inbuf(128) - 128
            crd.FreqInfo.TxCplus = inbuf(129) - 128

            crd.FreqInfo.RxCminus = inbuf(130) - 128

            crd.FreqInfo.RxCplus = inbuf(131) - 128

            crd.FeaturesAndOptions.IFTrim = inbuf(132)


        Catch ex As Exception
            MsgBox("Location ""6A - 85"" Corrupt", MsgBoxStyle.Information)

        End Try

        Try
            StrVal = ""
            ' TX and RX frequencies are nine ASCII digits each, at 134 to 142 and 143 to 151. Val
            ' reads the leading number, so "450012500" becomes 450012500, stored as text.
            For i = 134 To 142
                StrVal = StrVal + Chr(inbuf(i))
            Next i
            crd.FreqInfo.TXFreq = CStr(Val(StrVal))

            StrVal = ""
            For i = 143 To 151
                StrVal = StrVal + Chr(inbuf(i))
            Next i
            crd.FreqInfo.RXFreq = CStr(Val(StrVal))

            mval = inbuf(153) * 256
            loval = inbuf(152)
            ' Balance and deviation are unsigned 16-bit little-endian values. For example, bytes
            ' 0xE8 and 0x03 give 1000.
            crd.FreqInfo.Ch0Bal = (mval + loval)

            mval = inbuf(157) * 256
            loval = inbuf(156)
            crd.FreqInfo.Ch0Dev = (mval + loval)

            crd.FeaturesAndOptions.TX_Power = inbuf(160)

            If CarrierdetectEn = True Then
                mval = inbuf(163) * 256   'Load high, carrier detect On
                loval = inbuf(162)
                j = 65536 - (mval + loval)
                ' Same signed form as above, divided by 10. For example, 65436 gives j = 100 and a
                ' value of -10.
                crd.FreqInfo.Ch0CarrierDetectOn = (-j) / 10

                mval = inbuf(165) * 256   'Load high, carrier detect off
                loval = inbuf(164)
                j = 65536 - (mval + loval)
                crd.FreqInfo.Ch0CarrierDetectOff = (-j) / 10
            End If

            ' Hang times are 16-bit and the two IDs are 32-bit, all low byte first. CallType is
            ' the single byte at 174, between the two IDs.
            crd.DMRPrefs.CallHangTime = (CInt(inbuf(169))) * 256 + CInt(inbuf(168))

            crd.DMRPrefs.SUID = CType(inbuf(173) * CDbl(256 * 65536) + inbuf(172) * 65536 +
                                          inbuf(171) * 256 + inbuf(170), UInt32)
            crd.DMRPrefs.CallType = inbuf(174)

            crd.DMRPrefs.DestID = CType(inbuf(178) * CDbl(256 * 65536) + inbuf(177) * 65536 +
                              inbuf(176) * 256 + inbuf(175), UInt32)

        Catch ex As Exception
            MsgBox("Location ""86 - B2"" Corrupt", MsgBoxStyle.Information)
        End Try

        Try
            crd.DMRPrefs.RepeaterHangTime = (CInt(inbuf(231))) * 256 + CInt(inbuf(230))
            crd.DMRPrefs.ColorCode = inbuf(232)
            ' Bytes 236 to 239 hold the value RadioDataToOutbuf packs from the programming date.
            RadioData.Hidden.EEDLFW = CInt(inbuf(239) * CDbl(256 * 65536) + inbuf(238) * 65536 + inbuf(237) * 256 + inbuf(236))
        Catch ex As Exception

            MsgBox("Location ""E6 or EF"" Corrupt", MsgBoxStyle.Information)

        End Try

        If RetFlag Then InBuftoRadioData = True Else InBuftoRadioData = False

    End Function

    ''' <summary>
    ''' Places radio data into output buffer
    ''' </summary>

    Public Function RadioDataToOutbuf(ByRef crd As t_Radio, ByRef RType As Byte, ByRef Name As String, ByRef Rev As Single, ByRef mem_map_id As Short, ByRef inbuf() As Byte) As Boolean
        ' Builds outBuf by copying inbuf and then overwriting fields from crd, the global
        ' RadioData and several frmMain text boxes, using the layout InBuftoRadioData reads. It
        ' finally copies the result into DestRadio along with type, name and revision. Any
        ' exception, including CByte overflow on an out-of-range value, returns False and can
        ' leave outBuf partly rewritten. It also sets the global day, mo and year and the date
        ' label.
        Dim lp As String
        Dim INSADDR(8) As Byte
        Dim i As Integer
        Dim Long1, Long2, Long3, Long4 As Integer
        Dim NumToConvert As Double
        Dim ctr As Integer
        Dim idx As Integer
        Dim SVal As Short
        Dim DateNum As Long
        Try
            For ctr = 0 To 240
                outBuf(ctr) = inbuf(ctr)
            Next

            idx = 0

            ' The serial-number bytes are replaced by the digits 0 through 9 in order, whatever
            ' crd holds.
            For ctr = 47 To 56

                outBuf(ctr) = Asc(CStr(idx))
                idx += 1
            Next

            'Add programming date to outbuf
            day = Today.Day
            mo = Today.Month
            year = Today.Year
            DateNum = CLng(Today.ToOADate())

            frmMain.lblSUM_DateLastProgrammed.Text = mo & "/" & day & "/" & year

            ' The date is packed as the decimal number month × 1000000 + day × 10000 + year. It is
            ' then split into four bytes from most to least significant by dividing by 16777216,
            ' 65536 and 256. The same split appears below. For example, 1000000 gives bytes 0, 15,
            ' 66, 64 stored at 239 down to 236.
            NumToConvert = (mo * 1000000) + (day * 10000) + year
            Long1 = Fix(NumToConvert / 16777216)
            Long2 = Fix((NumToConvert - (Long1 * 16777216)) / 65536)
            Long3 = Fix((NumToConvert - (Long1 * 16777216) - (Long2 * 65536)) / 256)
            Long4 = Fix(NumToConvert - (Long1 * 16777216) - (Long2 * 65536) - (Long3 * 256))
            outBuf(239) = CByte(Long1)
            outBuf(238) = CByte(Long2)
            outBuf(237) = CByte(Long3)
            outBuf(236) = CByte(Long4)

            ' The flags byte is rebuilt from zero, so only bit value 2 is written. Any other bits
            ' read from the radio are cleared.
            outBuf(0) = &H0
            If Not crd.FeaturesAndOptions.LowVoltMsg Then outBuf(0) = outBuf(0) Or &H2
            outBuf(34) = CByte(crd.FeaturesAndOptions.TX_Power_Increment)
            outBuf(35) = CByte(crd.FeaturesAndOptions.Low_TX_Power)

            outBuf(132) = CByte(crd.FeaturesAndOptions.IFTrim)

            ' Only the low two bytes of each hang time are written, so values must fit 0 to 65535.
            ' These come from the global RadioData, not crd.
            NumToConvert = RadioData.DMRPrefs.CallHangTime
            Long1 = Fix(NumToConvert / 16777216)
            Long2 = Fix((NumToConvert - (Long1 * 16777216)) / 65536)
            Long3 = Fix((NumToConvert - (Long1 * 16777216) - (Long2 * 65536)) / 256)
            Long4 = Fix(NumToConvert - (Long1 * 16777216) - (Long2 * 65536) - (Long3 * 256))
            outBuf(169) = CByte(Long3)
            outBuf(168) = CByte(Long4)

            NumToConvert = RadioData.DMRPrefs.RepeaterHangTime
            Long1 = Fix(NumToConvert / 16777216)
            Long2 = Fix((NumToConvert - (Long1 * 16777216)) / 65536)
            Long3 = Fix((NumToConvert - (Long1 * 16777216) - (Long2 * 65536)) / 256)
            Long4 = Fix(NumToConvert - (Long1 * 16777216) - (Long2 * 65536) - (Long3 * 256))
            outBuf(231) = CByte(Long3)
            outBuf(230) = CByte(Long4)


            outBuf(232) = RadioData.DMRPrefs.ColorCode


            ' The frequency limits are taken from the form's text boxes, not from crd. Val reads
            ' only the leading number.
            NumToConvert = Val(frmMain.rtbFREQLOWLIM.Text)

            Long1 = Fix(NumToConvert / 16777216)
            Long2 = Fix((NumToConvert - (Long1 * 16777216)) / 65536)
            Long3 = Fix((NumToConvert - (Long1 * 16777216) - (Long2 * 65536)) / 256)
            Long4 = Fix(NumToConvert - (Long1 * 16777216) - (Long2 * 65536) - (Long3 * 256))

            outBuf(19) = CByte(Long1)
            outBuf(18) = CByte(Long2)
            outBuf(17) = CByte(Long3)
            outBuf(16) = CByte(Long4)

            ' Negative values are encoded by adding 65536. For example, -10 gives 65526, stored as
            ' 0xFF high and 0xF6 low. Zero or any positive value makes the high byte 256, CByte
            ' throws, and the function returns False.
            If CarrierdetectEn = True Then
                NumToConvert = Val(crd.FreqInfo.RxCDon)
                NumToConvert = 65536 + NumToConvert
                Long3 = Fix(NumToConvert / 256)
                Long4 = Fix(NumToConvert - (Long3 * 256))
                outBuf(123) = CByte(Long3)
                outBuf(122) = CByte(Long4)

                NumToConvert = Val(crd.FreqInfo.RxCDoff)
                NumToConvert = 65536 + NumToConvert
                Long3 = Fix(NumToConvert / 256)
                Long4 = Fix(NumToConvert - (Long3 * 256))
                outBuf(119) = CByte(Long3)
                outBuf(118) = CByte(Long4)

                ' The two channel-0 carrier-detect pairs are written again further down, scaled by
                ' 10. That later write is what the bytes finally hold.
                NumToConvert = Val(crd.FreqInfo.Ch0CarrierDetectOff)
                NumToConvert = 65536 + NumToConvert
                Long3 = Fix(NumToConvert / 256)
                Long4 = Fix(NumToConvert - (Long3 * 256))
                outBuf(165) = CByte(Long3)
                outBuf(164) = CByte(Long4)

                NumToConvert = Val(crd.FreqInfo.Ch0CarrierDetectOn)
                NumToConvert = 65536 + NumToConvert
                Long3 = Fix(NumToConvert / 256)
                Long4 = Fix(NumToConvert - (Long3 * 256))
                outBuf(163) = CByte(Long3)
                outBuf(162) = CByte(Long4)
            End If

            NumToConvert = Val(frmMain.rtbFREQHILIM.Text)

            Long1 = Fix(NumToConvert / 16777216)
            Long2 = Fix((NumToConvert - (Long1 * 16777216)) / 65536)
            Long3 = Fix((NumToConvert - (Long1 * 16777216) - (Long2 * 65536)) / 256)
            Long4 = Fix(NumToConvert - (Long1 * 16777216) - (Long2 * 65536) - (Long3 * 256))

            outBuf(23) = CByte(Long1)
            outBuf(22) = CByte(Long2)
            outBuf(21) = CByte(Long3)
            outBuf(20) = CByte(Long4)

            ' Unsigned 16-bit split. For example, 1000 gives high 3 and low 232.
            NumToConvert = Val(crd.FreqInfo.Ch0Bal)
            Long3 = Fix(NumToConvert / 256)
            Long4 = Fix(NumToConvert - (Long3 * 256))
            outBuf(153) = CByte(Long3)
            outBuf(152) = CByte(Long4)
            If CarrierdetectEn = True Then
                NumToConvert = Val(crd.FreqInfo.CdLowAdcCounts)
                Long3 = Fix(NumToConvert / 256)
                Long4 = Fix(NumToConvert - (Long3 * 256))
                outBuf(121) = CByte(Long3)
                outBuf(120) = CByte(Long4)

                NumToConvert = Val(crd.FreqInfo.CdhighAdcCounts)
                Long3 = Fix(NumToConvert / 256)
                Long4 = Fix(NumToConvert - (Long3 * 256))
                outBuf(125) = CByte(Long3)
                outBuf(124) = CByte(Long4)

                ' Multiplying by 10 reverses the division done when decoding. For example, -10
                ' gives -100 and then 65436 (0xFF, 0x9C). Results below 0 are clamped to 0.
                NumToConvert = Val(crd.FreqInfo.Ch0CarrierDetectOn) * 10

                NumToConvert = 65536 + NumToConvert
                If NumToConvert < 0 Then NumToConvert = 0
                Long3 = Fix(NumToConvert / 256)
                Long4 = Fix(NumToConvert - (Long3 * 256))
                outBuf(163) = CByte(Long3)
                outBuf(162) = CByte(Long4)

                NumToConvert = Val(crd.FreqInfo.Ch0CarrierDetectOff) * 10

                NumToConvert = 65536 + NumToConvert

                If NumToConvert < 0 Then NumToConvert = 0
                Long3 = Fix(NumToConvert / 256)
                Long4 = Fix(NumToConvert - (Long3 * 256))
                outBuf(165) = CByte(Long3)
                outBuf(164) = CByte(Long4)
            End If
            NumToConvert = Val(crd.FreqInfo.Ch0Dev)
            Long3 = Fix(NumToConvert / 256)
            Long4 = Fix(NumToConvert - (Long3 * 256))
            outBuf(157) = CByte(Long3)
            outBuf(156) = CByte(Long4)

            ' Empty boxes are set to "0" so that the conversions below do not throw. This also
            ' changes the text shown on the form.
            If frmMain.rtbIF_trim.Text = "" Then
                frmMain.rtbIF_trim.Text = "0"
            End If
            If frmMain.rtbPwrTblPot.Text = "" Then
                frmMain.rtbPwrTblPot.Text = "0"
            End If
            SVal = CShort(frmMain.rtbPwrTblPot.Text)
            outBuf(160) = CByte(crd.FeaturesAndOptions.TX_Power)

            ' Adding 128 reverses the decoding offset. A trim outside -128 to 127 makes CByte
            ' throw.
            outBuf(127) = CByte(crd.FreqInfo.RxTrim + 128)
            outBuf(126) = CByte(crd.FreqInfo.TxTrim + 128)
            outBuf(130) = CByte(crd.FreqInfo.RxCminus + 128)
            outBuf(128) = CByte(crd.FreqInfo.TxCminus + 128)
            outBuf(131) = CByte(crd.FreqInfo.RxCplus + 128)
            outBuf(129) = CByte(crd.FreqInfo.TxCplus + 128)

            ' This IF-trim value from the text box is written last, so it is what the byte holds.
            ' For example, "-5" gives 123.
            outBuf(132) = CByte(CDbl(frmMain.rtbIF_trim.Text) + 128)

            ' The odd partner bytes are zeroed, so each auto value is stored as one byte.
            outBuf(32) = CByte(crd.FreqInfo.AutoBalHigh)
            outBuf(33) = 0
            outBuf(30) = CByte(crd.FreqInfo.AutoBalLow)
            outBuf(31) = 0

            outBuf(40) = CByte(crd.FreqInfo.AutoDevHigh)
            outBuf(41) = 0
            outBuf(38) = CByte(crd.FreqInfo.AutoDevLow)
            outBuf(39) = 0

            'Addr range high
            If Len(frmMain.rtbAFreqHigh.Text) = 3 Then
                ' Both address ranges are written only when the box holds exactly three
                ' characters. Otherwise the bytes copied from inbuf stay.
                outBuf(27) = Asc(Mid(frmMain.rtbAFreqHigh.Text, 1, 1))
                outBuf(28) = Asc(Mid(frmMain.rtbAFreqHigh.Text, 2, 1))
                outBuf(29) = Asc(Mid(frmMain.rtbAFreqHigh.Text, 3, 1))
            End If
            'addr range low
            If Len(frmMain.rtbAFreqLow.Text) = 3 Then
                outBuf(24) = Asc(Mid(frmMain.rtbAFreqLow.Text, 1, 1))
                outBuf(25) = Asc(Mid(frmMain.rtbAFreqLow.Text, 2, 1))
                outBuf(26) = Asc(Mid(frmMain.rtbAFreqLow.Text, 3, 1))
            End If

            'Write customer ID string to outbuf
            For i = 0 To 34    'Max of 35 ID characters
                ' The customer ID is written one character per byte, padded with zeros up to 35
                ' and cut off after that.
                If i + 1 <= Len(crd.ProductID.CustomerIDNum) And Len(crd.ProductID.CustomerIDNum) <> 0 Then
                    outBuf(57 + i) = Asc(Mid(crd.ProductID.CustomerIDNum, i + 1, 1))
                Else
                    outBuf(57 + i) = 0
                End If
            Next

            ' MHz times 1000000 gives the value in Hz. Str turns it into text, LTrim drops its
            ' leading space, and the text is right-padded with zeros and cut to nine characters.
            ' For example, 450.0125 gives "450012500". A shorter number gains trailing zeros.
            NumToConvert = (Val(crd.FreqInfo.RXFreq)) * 1000000 / 6250
            NumToConvert = NumToConvert * 6250
            lp = Strings.Left(LTrim(Str(NumToConvert)) + "000000000", 9)
            idx = 1
            For i = 143 To 151
                outBuf(i) = Asc(Mid(lp, idx, 1))
                idx += 1
            Next

            NumToConvert = (Val(crd.FreqInfo.TXFreq)) * 1000000 / 6250
            NumToConvert = NumToConvert * 6250

            lp = Strings.Left(LTrim(Str(NumToConvert)) + "000000000", 9)
            idx = 1
            For i = 134 To 142 'data 134-142 TX Freq
                outBuf(i) = Asc(Mid(lp, idx, 1))
                idx += 1
            Next

            'Add morse code ID to output buffer
            For i = 0 To 7   'Max of 8 MCID characters
                If i + 1 <= Len(crd.FeaturesAndOptions.MorseCodeID) And Len(crd.FeaturesAndOptions.MorseCodeID) <> 0 Then
                    outBuf(i + 5) = Asc(Mid(crd.FeaturesAndOptions.MorseCodeID, i + 1, 1))
                Else
                    outBuf(i + 5) = 0
                End If
            Next

            'ID Interval changes in 1 min. increments, the byte controlling this value
            'will hold 2 - 16 minutes
            i = CByte(Int(crd.FeaturesAndOptions.ID_TX_Interval))
            If i > 255 Then i = 255
            outBuf(4) = CByte(i)


            i = CByte(Int(crd.FeaturesAndOptions.TX_Timout))
            If i > 255 Then i = 255
            outBuf(2) = CByte(i)

            'Load parking TG parameters into out buffer
            NumToConvert = RadioData.DMRPrefs.SUID
            Long1 = Fix(NumToConvert / 16777216)
            Long2 = Fix((NumToConvert - (Long1 * 16777216)) / 65536)
            Long3 = Fix((NumToConvert - (Long1 * 16777216) - (Long2 * 65536)) / 256)
            Long4 = Fix(NumToConvert - (Long1 * 16777216) - (Long2 * 65536) - (Long3 * 256))
            outBuf(173) = CByte(Long1)
            outBuf(172) = CByte(Long2)
            outBuf(171) = CByte(Long3)
            outBuf(170) = CByte(Long4)

            outBuf(174) = crd.DMRPrefs.CallType

            NumToConvert = RadioData.DMRPrefs.DestID
            Long1 = Fix(NumToConvert / 16777216)
            Long2 = Fix((NumToConvert - (Long1 * 16777216)) / 65536)
            Long3 = Fix((NumToConvert - (Long1 * 16777216) - (Long2 * 65536)) / 256)
            Long4 = Fix(NumToConvert - (Long1 * 16777216) - (Long2 * 65536) - (Long3 * 256))
            outBuf(178) = CByte(Long1)
            outBuf(177) = CByte(Long2)
            outBuf(176) = CByte(Long3)
            outBuf(175) = CByte(Long4)

            'get ready to flash radio - first move outBuf to DestRadio
            'update DestFlash before initiating flash
            For i = 0 To 240
                ' DestRadio receives a copy of every outBuf byte, together with the detected type,
                ' name and revision.
                DestRadio.Buf(i) = outBuf(i)
            Next i

            DestRadio.RadioType = RType
            DestRadio.ModelName = Name
            DestRadio.FWRev = Rev
            DestRadio.BufLen = 128

            Return True
        Catch ex As Exception

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends character by character to radio
    ''' </summary>
    Public Function SendChar2(ByRef out As String, ByRef count As Integer, ByRef waittime As Integer, ByRef Rsp As String) As Boolean
        ' Writes the whole string at once, then busy-waits without DoEvents until count bytes
        ' arrive or waittime passes. Timer counts seconds, so waittime is in seconds here. It
        ' reads everything available, and if at least count bytes arrived it sets the module Echo
        ' and Rsp to the first count characters. If fewer arrived, Echo stays "" and Rsp is
        ' unchanged.
        Dim rxBuf() As Byte
        Dim StartTime As Double, CheckTime As Double
        Dim ctr As Integer
        Dim ReadOK As Boolean
        Dim Avail As Integer

        ' Only a failure to reopen the port ends the call early here. The result is never set, so
        ' it stays False.
        Static numtries As Short = 1
        ReadOK = True

        Echo = ""
        On Error GoTo CORRUPTPORT
        'If comm port buffer full, performs clear every time before sending character,
        frmMain.Cursor = Cursors.WaitCursor
        ' The port is opened on demand the first time it is needed.
        If frmMain.SerialPort1.IsOpen Then
        Else
            If SetSerialPort() = False Then Exit Function

        End If

        ' Stale bytes are discarded so that the bytes counted belong only to this write.
        frmMain.SerialPort1.DiscardInBuffer()
        frmMain.SerialPort1.DiscardOutBuffer()

        frmMain.SerialPort1.Write(out)  'send character to radio

        StartTime = Timer
        'check here and make sure we don't wait in this loop forever
        Do
            Avail = frmMain.SerialPort1.BytesToRead  'check for bytes to read
            CheckTime = Timer
        Loop Until (Avail >= count) Or CheckTime > StartTime + waittime Or CheckTime < StartTime

        Avail = frmMain.SerialPort1.BytesToRead  'check for bytes to read
        If Avail = 0 And count <> 0 Then

            Exit Function

        End If

        ' ReDim with Avail makes Avail + 1 elements, and Read fills only the first Avail of them.
        ReDim rxBuf(Avail)  'redim and dimension buffer
        ReDim ByteBuffer2(Avail)

        frmMain.SerialPort1.Read(rxBuf, 0, Avail)
        ' Array assignment shares the reference, so ByteBuffer2 and rxBuf are the same array.
        ByteBuffer2 = rxBuf

        If Avail < count Then

            Exit Function

        End If

        Echo = Chr(rxBuf(0))

        For ctr = 1 To count - 1
            Echo = Echo & Chr(rxBuf(ctr))
        Next ctr

        Rsp = Echo   'return response
        Exit Function

' Any runtime error comes here and reopens the port, and the call returns False.
CORRUPTPORT:
        If Not SetSerialPort() Then
            Exit Function
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Verifies characters agreement between sent and received character and returns True (default) if Ok, False if an error occurs.
    ''' </summary>

    Public Function SendChar(ByRef out As String, ByRef num_echo As Integer, ByRef waittime As Integer, ByRef echo As String) As Boolean
        ' Sends each character of out separately. After each one it waits up to waittime
        ' milliseconds for two bytes, calling DoEvents so the UI stays responsive, and appends
        ' whatever bytes arrived. If the total then differs from num_echo, it waits again for the
        ' remainder and appends that too. In terminal mode the reply is prepended to rtbTerm.
        ' Callers read the reply from the echo argument, not the return value.
        Dim rxBuf() As Byte
        Dim EchCtr As Short, AvCtr As Short
        Dim StartTime, CheckTime As Double
        Dim ctr, avail, i As Integer
        Dim StartWt As Double
        Dim ReadString As String
        Dim flReadOk As Boolean
        ' Timer counts seconds, so milliseconds are converted. For example, 500 becomes 0.5.
        StartWt = waittime / 1000

        Static numtries As Short = 1

        ReDim rxBuf(avail)
        flReadOk = True

        ' VB names are case-insensitive, so the parameter echo hides the module field Echo inside
        ' this function. When callers pass Echo itself, both refer to the same string.
        echo = ""
        EchCtr = 0
        On Error GoTo CORRUPTPORT
        'If comm port buffer full, purges the receive buffer each time before sending character,
        'prevents buffer over-run
        If frmMain.SerialPort1.IsOpen Then
        Else
            If SetSerialPort() = False Then Exit Function

        End If

        frmMain.SerialPort1.DiscardInBuffer()
        frmMain.SerialPort1.DiscardOutBuffer()

        ' Send the one-char command to the port
        For i = 0 To Len(out) - 1
            ReadString = Mid(out, i + 1, 1)
            frmMain.SerialPort1.Write(ReadString)  'send character to radio
            StartTime = Timer
            Do
                System.Windows.Forms.Application.DoEvents()
                avail = frmMain.SerialPort1.BytesToRead  'check for bytes to read
                CheckTime = Timer
            Loop Until (avail >= 2) Or CheckTime > StartTime + StartWt Or CheckTime < StartTime

            avail = frmMain.SerialPort1.BytesToRead  'check for bytes to read
            ' If no byte arrives after a character, the call ends at once with whatever echo it
            ' has. The remaining characters are not sent.
            If avail = 0 Then
                Exit Function
            End If
            'read in all available characters
            ReDim rxBuf(avail)
            frmMain.SerialPort1.Read(rxBuf, 0, avail)
            'updates echo variable with incoming characters
            For ctr = 0 To avail - 1
                echo = echo & Chr(rxBuf(ctr))
                EchCtr += 1
            Next ctr
        Next i

        'check for needed number of characters.
        If EchCtr = num_echo Then
            If In_Terminal_Mode Then
                frmMain.rtbTerm.Text = echo & vbCrLf & frmMain.rtbTerm.Text
                frmMain.rtbTerm.BringToFront()
                frmMain.rtbTerm.SelectionStart = frmMain.rtbTerm.TextLength
                frmMain.rtbTerm.SelectionLength = 0
                frmMain.rtbTerm.ScrollToCaret()
                frmMain.Refresh()
            End If
            Exit Function
        End If
        'if not we've lost some characters or echo is bad, in either case... wait
        'for remaining expected characters.

        Do
            avail = frmMain.SerialPort1.BytesToRead  'check for bytes to read
            CheckTime = Timer
        Loop Until (avail >= (num_echo - EchCtr)) Or CheckTime >= (StartTime + StartWt) Or CheckTime < StartTime

        avail = frmMain.SerialPort1.BytesToRead  'check for bytes to read
        If avail = 0 Then
            Exit Function
        End If
        'read in all available characters
        ReDim rxBuf(avail)
        frmMain.SerialPort1.Read(rxBuf, 0, avail)
        'updates echo variable with incoming characters
        For ctr = 0 To avail - 1
            echo = echo & Chr(rxBuf(ctr))
            EchCtr += 1
        Next ctr
        If In_Terminal_Mode Then
            frmMain.rtbTerm.Text = echo & vbCrLf & frmMain.rtbTerm.Text
            frmMain.rtbTerm.BringToFront()
            frmMain.rtbTerm.SelectionStart = frmMain.rtbTerm.TextLength
            frmMain.rtbTerm.SelectionLength = 0
            frmMain.rtbTerm.ScrollToCaret()
            frmMain.Refresh()
        End If

        Exit Function

' Reopens the port. Flashing_process is cleared only when the reopen succeeds, which makes
' ProgramRadio stop its byte loop.
CORRUPTPORT:

        If Not SetSerialPort() Then Exit Function
        Flashing_process = False
    End Function

    ''' <summary>
    ''' Sends command to radio
    ''' </summary>
    Public Sub SendCommandToRadio2(ByRef cmdstr As String, ByRef NumEcho As Short, ByRef Echo As String, Optional ByVal waittime As Integer = 6)
        ' Sends the command one character at a time through SendChar2. Each character except the
        ' last expects a two-byte echo within one second. The last expects NumEcho bytes within
        ' waittime seconds, default 6. Echo ends up holding the reply to the last character. It
        ' does nothing when not connected.
        Dim CmdCtr As Short

        If connected = False Then Exit Sub
        'Writes all but last character of cmdstring with 1 character echo
        For CmdCtr = 1 To Len(cmdstr) - 1
            SendChar2(Mid(cmdstr, CmdCtr, 1), 2, 1, Echo)
        Next

        'Writes the last character of cmdstring and routine specified echo
        SendChar2(Microsoft.VisualBasic.Right(cmdstr, 1), NumEcho, waittime, Echo)
        Sleep(15)
    End Sub

    ''' <summary>
    ''' Sends string of commands to radio
    ''' </summary>

    Public Function SendCommandToRadio(ByRef cmdstr As String, ByRef NumEcho As Short, ByRef Echo As String, Optional ByVal waittime As Integer = 5000) As Boolean
        ' Passes the whole command to SendChar, which waits up to waittime milliseconds for each
        ' character, 5000 by default. When not connected, nothing is sent and Echo keeps its
        ' previous value.
        If connected = False Then Exit Function
        SendChar(cmdstr, NumEcho, waittime, Echo)

    End Function

    ''' <summary>
    ''' Returns a binary string from a decimal value
    ''' </summary>

    Public Function DecimalToBinary(ByRef DecimalValue As Integer, ByRef MinimumDigits As Short) As String
        ' Because DecimalValue is passed ByRef, the caller's variable is made positive and ends as
        ' 0.
        Dim BinaryString As String, TmpLen As Short

        ' Initialize the binary string.
        BinaryString = ""

        ' Make sure the number is positive.
        DecimalValue = System.Math.Abs(DecimalValue)

        ' Convert the number to binary.
        Do
            ' Each pass puts the low bit in front and halves the value. For example, 5 gives "1",
            ' then "01", then "101". Zero still runs once and gives "0".
            BinaryString = CStr((DecimalValue Mod 2)) & BinaryString
            DecimalValue = DecimalValue \ 2
        Loop While DecimalValue > 0

        ' Add leading zeros if needed.
        TmpLen = MinimumDigits - Len(BinaryString)
        ' Pads with zeros up to MinimumDigits. For example, 5 with 8 digits gives "00000101".
        ' Longer results are not cut.
        If TmpLen > 0 Then
            BinaryString = New String("0", TmpLen) & BinaryString
        End If

        ' Return the binary string.
        DecimalToBinary = BinaryString

    End Function

    ''' <summary>
    ''' Returns a decimal value from a binary string
    ''' </summary>

    Public Function BinaryToDecimal(ByRef BinaryValue As String) As Integer
        ' Weights run from the right end. Only "1" adds a weight, so any other character counts as
        ' 0. For example, "101" gives 4 + 1 = 5.
        Dim BinaryLen, i As Short
        Dim DecimalValue As Integer

        ' Get the length of the binary string.
        BinaryLen = Len(BinaryValue)

        ' Convert the number to decimal.
        For i = BinaryLen To 1 Step -1
            Select Case Mid(BinaryValue, i, 1)
                Case "1"
                    DecimalValue = DecimalValue + 2 ^ (BinaryLen - i)
            End Select
        Next

        ' Return the decimal value.
        BinaryToDecimal = DecimalValue

    End Function

    ''' <summary>
    ''' Reverses the first nine characters; for example "110" gives "011". Characters past nine are
    ''' dropped, and Mid past the end adds nothing.
    ''' </summary>
    Public Function ReverseBinary(ByRef BinaryValue As String) As String
        Dim i As Short
        Dim RevBin As String

        RevBin = ""
        For i = 1 To 9
            RevBin = Mid(BinaryValue, i, 1) & RevBin
        Next i
        Return RevBin
    End Function

    ''' <summary>
    ''' Converts string of ASCII chars to hex
    ''' </summary>

    Public Function ASCIItoHex(ByVal StringVal As String) As String
        ' Turns each character into two uppercase hex digits, high nibble first. For example, "A"
        ' (65) gives "41".
        Dim i, nVal As Integer
        ASCIItoHex = ""
        For i = 1 To Len(StringVal)
            nVal = Asc(Mid(StringVal, i, 1))
            ASCIItoHex = ASCIItoHex & ((nVal >> 4).ToString("X"))
            ASCIItoHex = ASCIItoHex & ((nVal And 15).ToString("X"))
        Next
    End Function

    ''' <summary>
    ''' Converts Hex to ASCII
    ''' </summary>

    Public Function HextoASCII(ByVal StringVal As String) As String
        ' Reads two hex digits at a time and turns each pair into a character. For example, "41"
        ' gives "A". An odd final digit is read on its own.
        Dim i, nVal As Integer
        HextoASCII = ""
        For i = 1 To Len(StringVal) Step 2
            nVal = Val("&H" & Mid(StringVal, i, 2))
            HextoASCII = HextoASCII & (Chr(nVal))
        Next
    End Function

    ''' <summary>
    ''' The width comes from Style's length. Short results are left-padded with the leading
    ''' characters of Style itself. Long results keep only the lowest digits. For example, 255 with
    ''' "0000" gives "00FF", and 74565 (0x12345) gives "2345".
    ''' </summary>
    Public Function HexFormat(ByVal RawValue As Integer, ByVal Style As String) As String
        Dim imdHexVal As String
        imdHexVal = Hex$(RawValue)
        If Len(imdHexVal) < Len(Style) Then
            HexFormat = (Left(Style, Len(Style) - Len(imdHexVal))) & imdHexVal
        Else
            HexFormat = Right(imdHexVal, Len(Style))
        End If
        Return HexFormat
    End Function


    ''' <summary>
    ''' Left-pads with "0" up to length. Longer input is returned unchanged.
    ''' </summary>
    Public Function formattedString(ByVal dataIn As String, ByVal length As Byte) As String
        Dim imdHexVal As String

        imdHexVal = dataIn
        Do While Len(imdHexVal) < length
            imdHexVal = "0" + imdHexVal
        Loop
        Return imdHexVal
    End Function

    ''' <summary>
    ''' Hex then left-pad with "0". For example, 10 gives "0A". Negative inputs give eight
    ''' two's-complement digits, such as "FFFFFFFF" for -1.
    ''' </summary>
    Public Function formattedHexint(ByVal dataIn As Integer, Optional ByVal length As Byte = 2) As String
        Dim imdHexVal As String

        imdHexVal = Hex(dataIn)
        Do While Len(imdHexVal) < length
            imdHexVal = "0" + imdHexVal
        Loop
        Return imdHexVal

    End Function

    ''' <summary>
    ''' Same result as formattedHexint. ProgramRadio uses it to take the high digit of each byte.
    ''' </summary>
    Public Function formattedHex(ByVal dataIn As Integer, Optional ByVal length As Byte = 2) As String
        Dim imdHexVal As String

        imdHexVal = Hex(dataIn)
        Do While Len(imdHexVal) < length
            imdHexVal = "0" + imdHexVal
        Loop
        Return imdHexVal

    End Function

    ''' <summary>
    ''' Right-pads with "0" up to length. For example, "12" with 4 gives "1200".
    ''' </summary>
    Public Function formattedString2(ByVal dataIn As String, ByVal length As Byte) As String
        Dim imdHexVal As String
        imdHexVal = dataIn
        Do While Len(imdHexVal) < length
            imdHexVal = imdHexVal + "0"
        Loop
        Return imdHexVal
    End Function
    'convert string of hex to number
    Public Function hex2numDbl(ByVal hexn As String) As Double
        ' Empty input returns 0. The text is parsed as raw hex digits into Int64, so sixteen
        ' digits with the top bit set come back negative. For example, "FFFFFFFFFFFFFFFF" gives
        ' -1.
        On Error Resume Next
        If hexn = "" Then
            Return 0
        Else
            Return Int64.Parse(hexn, Globalization.NumberStyles.HexNumber)
        End If
    End Function
End Module
