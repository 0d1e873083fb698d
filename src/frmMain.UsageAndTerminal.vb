' Reads the repeater's usage counters over the serial link and shows them on the form, runs a
' polled serial terminal, and writes the sub-band letter the user picks. getRadioUsage sends one
' "U" request and slices the hex reply, taken after its first "UU", into fixed 8-digit fields:
' counters, time totals and six per-mode blocks. Terminal mode swaps the tab control for a
' terminal panel and starts Timer1. On each tick Timer1 drains received bytes into rtbTerm, while
' rtbTerm_KeyPress sends each typed key out of SerialPort1. DisableMenusNoComm and
' EnableMenus_wComm keep the Connected flag, which gates terminal typing, in step with which
' controls are enabled. The sub-band handlers share EEModelNum(1) and send its character code as
' hex in a write command.
#Region "Imports"

Imports System.IO.Ports
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms
Imports System
Imports System.Drawing
Imports System.Management
Imports System.Math

#End Region

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Sub getRadioUsage()

        Dim DispDaysChars As String
        Dim Days As Double
        Dim Hours As Double
        ' lenEcho starts as the reply length but is then reused as the numeric scratch value for
        ' every decoded field below.
        Dim lenEcho As Double
        Dim Minutes As Double
        Dim Seconds As Double
        Dim partialEcho As String
        Dim TempOnSecondsString As String
        Dim ON_Sec_OFF_Sec_String As String
        Dim TempOn As Integer
        Dim TempOff As Integer
        Dim ON_Sec_OFF_Sec As Double
        Dim OnSec As Integer
        Dim OffSec As Integer
        Dim percent As Double
        Dim TempString As String

        ' Any runtime error, from the send or from a hex conversion, jumps to BadUsage; labels
        ' already filled by then keep their new values.
        On Error GoTo BadUsage
        UpdateMessageStatusBarText("Usage Data", "Reading Repeater")
        SetStatusBar()
        lblDateRead.Text = "Date: " & Microsoft.VisualBasic.DateString & ", Time: " & Microsoft.VisualBasic.TimeString

        SendCommandToRadio("U", &HA4, Echo, 5000)
        Echo = Microsoft.VisualBasic.RTrim(Echo) 'Remove blank characters
        Echo = Microsoft.VisualBasic.LTrim(Echo) 'Remove blank characters
        lenEcho = Len(Echo)

        ' The last field read ends at digit 160 of partialEcho, so a reply shorter than 164
        ' characters cannot hold every field, and the usage labels are blanked instead of parsed.
        If Len(Echo) < 164 Then
            lblNumofPTTs.Text = ""
            lblTOT_Act.Text = ""
            lblRXSynthOOL.Text = ""
            lblTXSynthOOL.Text = ""
            lbl_WDT_count.Text = ""
            lblRadioOnTime.Text = ""
            lblTotal_TX_Time.Text = ""
            lblTimesTurnOn.Text = ""

        Else

            ' Keeps only the text after the first "UU": with "UU" at position p, Right takes Len -
            ' p - 1 characters, so digit 1 is the character at p + 2. If "UU" is absent, InStr
            ' gives 0 and only the first character is dropped.
            partialEcho = Microsoft.VisualBasic.Right(Echo, (Len(Echo) - InStr(Echo, "UU") - 1))

            ' The reply is a run of 8-hex-digit fields: five counters, lifetime seconds at 41, TX
            ' seconds at 49, turn-on count at 57, then six mode blocks of 16 digits each starting
            ' at 65. Convert.ToInt32 with base 16 returns a negative number for words from
            ' 80000000 up, and throws on non-hex text, which ends the read at BadUsage.
            TempString = Mid(partialEcho, 1, 8)
            lblNumofPTTs.Text = CStr(Convert.ToInt32(TempString, 16))
            lblNumofPTTs.Visible = True

            TempString = Mid(partialEcho, 9, 8)
            lblTOT_Act.Text = CStr(Convert.ToInt32(TempString, 16))
            lblTOT_Act.Visible = True

            TempString = Mid(partialEcho, 17, 8)
            lblRXSynthOOL.Text = CStr(Convert.ToInt32(TempString, 16))
            lblRXSynthOOL.Visible = True

            TempString = Mid(partialEcho, 25, 8)
            lblTXSynthOOL.Text = CStr(Convert.ToInt32(TempString, 16))

            TempString = Mid(partialEcho, 33, 8)
            lbl_WDT_count.Text = CStr(Convert.ToInt32(TempString, 16))
            lbl_WDT_count.Visible = True

            ' lifetimeSeconds is a form field, not a local, so the raw hex text stays on the form
            ' after this call returns.
            lifetimeSeconds = Mid(partialEcho, 41, 8)

            ' DispDays chooses the format; on this path 90061 seconds shows as 1 days, 1 hours, 1
            ' mins, 1 secs.
            If DispDays = True Then
                lenEcho = Convert.ToInt32(lifetimeSeconds, 16)
                Days = Int(CDbl(lenEcho) / (86400))
                Hours = Int((CDbl(lenEcho) - Days * 86400) / 3600)
                Minutes = Int((CDbl(lenEcho) - Days * 86400 - Hours * 3600) / 60)
                Seconds = Int((CDbl(lenEcho) - Days * 86400 - Hours * 3600 - Minutes * 60))

                lblRadioOnTime.Text = CStr(Days) + " days, " + CStr(Hours) + " hours, " + _
                   CStr(Minutes) + " mins, " + CStr(Seconds) + " secs"

            Else
                ' Days is never set on this path and stays 0, so hours are not wrapped at 24:
                ' 90061 seconds shows as 25 hours, 1 mins, 1 secs.
                lenEcho = Convert.ToInt32(lifetimeSeconds, 16)
                Hours = Int((CDbl(lenEcho) / (3600)))
                Minutes = Int((CDbl(lenEcho) - Days * 86400 - Hours * 3600) / 60)
                Seconds = Int((CDbl(lenEcho) - Days * 86400 - Hours * 3600 - Minutes * 60))

                lblRadioOnTime.Text = CStr(Hours) + " hours, " + _
                CStr(Minutes) + " mins, " + CStr(Seconds) + " secs"

            End If
            lblRadioOnTime.Visible = True

            ' Total transmit time is always split into days, hours, minutes and seconds, whatever
            ' DispDays says.
            TempString = Mid(partialEcho, 49, 8)
            lenEcho = CDbl(Convert.ToInt32(TempString, 16))

            Days = Int((lenEcho / (86400)))
            Hours = Int((CDbl(lenEcho) - Days * 86400) / 3600)
            Minutes = Int((CDbl(lenEcho) - Days * 86400 - Hours * 3600) / 60)
            Seconds = Int((CDbl(lenEcho) - Days * 86400 - Hours * 3600 - Minutes * 60))

            lblTotal_TX_Time.Text = CStr(Days) + " days, " + CStr(Hours) + " hours, " + _
               CStr(Minutes) + " mins, " + _
               CStr(Seconds) + " secs"
            lblTotal_TX_Time.Visible = True

            'EEprom turn on count:
            TempOnSecondsString = Mid(partialEcho, 57, 8)
            ' Mid returns fewer than 8 characters when partialEcho is short; 7 or 8 digits are
            ' parsed, and anything shorter shows 0.
            If Len(TempOnSecondsString) > 6 Then
                lblTimesTurnOn.Text = CStr(Convert.ToInt32(TempOnSecondsString, 16))
            Else
                lblTimesTurnOn.Text = CStr(0)
            End If

            'Bench:
            TempOnSecondsString = Mid(partialEcho, 65, 8)
            ' The first and last 4 digits of each mode block's first word are read as signed
            ' 16-bit values: anything above 32767 has 65536 subtracted, so "FFF6" (65526) becomes
            ' -10.
            lenEcho = Int(Convert.ToInt32(Strings.Left(TempOnSecondsString, 4), 16))

            If lenEcho > 32767 Then
                TempOn = CDbl(lenEcho) - 65536
            Else
                TempOn = CDbl(lenEcho)
            End If

            lenEcho = Int(Convert.ToInt32(Strings.Right(TempOnSecondsString, 4), 16))
            If lenEcho > 32767 Then
                TempOff = CInt(lenEcho) - 65536
            Else
                TempOff = CInt(lenEcho)
            End If
            lblTempon1.Text = CStr(TempOn)
            lblTempoff1.Text = CStr(TempOff)
            ' The second word packs two 16-bit counts. The upper half (divided by 65536, floored)
            ' is OnSec and the lower half (And 65535) is OffSec, so "0003000A" (196618) gives 3
            ' and 10.
            ON_Sec_OFF_Sec_String = Mid(partialEcho, 73, 8)
            lenEcho = Convert.ToInt32(ON_Sec_OFF_Sec_String, 16)
            OnSec = Int(CInt(lenEcho) / (65536))
            OffSec = Int(lenEcho And (65535))


            lblTxon1.Text = CStr(OnSec)
            lblTxoff1.Text = CStr(OffSec)

            ' A zero total would divide by zero, so the percentage shows 0. Otherwise OnSec's
            ' share is truncated: 3 and 10 give Int(23.07) = 23.
            If (OnSec + OffSec) = 0 Then
                lblPercent1.Text = 0
            Else
                lblPercent1.Text = Int(CDbl(OnSec) / (OnSec + OffSec) * 100)
            End If


            'Restricted:
            TempOnSecondsString = Mid(partialEcho, 81, 8)
            ' Same decoding as the first block, from digits 81 and 89, into the labels ending in
            ' 2.
            lenEcho = Int(Convert.ToInt32(Strings.Left(TempOnSecondsString, 4), 16))
            If lenEcho > 32767 Then
                TempOn = CDbl(lenEcho) - 65536
            Else
                TempOn = CDbl(lenEcho)
            End If

            lenEcho = Int(Convert.ToInt32(Strings.Right(TempOnSecondsString, 4), 16))
            If lenEcho > 32767 Then
                TempOff = CInt(lenEcho) - 65536
            Else
                TempOff = CInt(lenEcho)
            End If
            lblTempon2.Text = CStr(TempOn)
            lblTempoff2.Text = CStr(TempOff)
            ON_Sec_OFF_Sec_String = Mid(partialEcho, 89, 8)
            lenEcho = Convert.ToInt32(ON_Sec_OFF_Sec_String, 16)
            OnSec = Int(CInt(lenEcho) / (65536))
            OffSec = Int(lenEcho And (65535))


            lblTxon2.Text = CStr(OnSec)
            lblTxoff2.Text = CStr(OffSec)

            If (OnSec + OffSec) = 0 Then
                lblPercent2.Text = 0
            Else
                lblPercent2.Text = Int(CDbl(OnSec) / (OnSec + OffSec) * 100)
            End If

            'MOD1:
            TempOnSecondsString = Mid(partialEcho, 97, 8)
            ' Digits 97 and 105 feed the labels ending in 3.
            lenEcho = Int(Convert.ToInt32(Strings.Left(TempOnSecondsString, 4), 16))
            If lenEcho > 32767 Then
                TempOn = CDbl(lenEcho) - 65536
            Else
                TempOn = CDbl(lenEcho)
            End If

            lenEcho = Int(Convert.ToInt32(Strings.Right(TempOnSecondsString, 4), 16))
            If lenEcho > 32767 Then
                TempOff = CInt(lenEcho) - 65536
            Else
                TempOff = CInt(lenEcho)
            End If
            lblTempon3.Text = CStr(TempOn)
            lblTempoff3.Text = CStr(TempOff)

            ON_Sec_OFF_Sec_String = Mid(partialEcho, 105, 8)
            lenEcho = Convert.ToInt32(ON_Sec_OFF_Sec_String, 16)
            OnSec = Int(CInt(lenEcho) / (65536))
            OffSec = Int(lenEcho And (65535))


            lblTxon3.Text = CStr(OnSec)
            lblTxoff3.Text = CStr(OffSec)

            If (OnSec + OffSec) = 0 Then
                lblPercent3.Text = 0
            Else
                lblPercent3.Text = Int(CDbl(OnSec) / (OnSec + OffSec) * 100)
            End If


            'MOD2:
            TempOnSecondsString = Mid(partialEcho, 113, 8)
            ' Digits 113 and 121 feed the labels ending in 4.
            lenEcho = Int(Convert.ToInt32(Strings.Left(TempOnSecondsString, 4), 16))
            If lenEcho > 32767 Then
                TempOn = CDbl(lenEcho) - 65536
            Else
                TempOn = CDbl(lenEcho)
            End If

            lenEcho = Int(Convert.ToInt32(Strings.Right(TempOnSecondsString, 4), 16))
            If lenEcho > 32767 Then
                TempOff = CInt(lenEcho) - 65536
            Else
                TempOff = CInt(lenEcho)
            End If
            lblTempon4.Text = CStr(TempOn)
            lblTempoff4.Text = CStr(TempOff)

            ON_Sec_OFF_Sec_String = Mid(partialEcho, 121, 8)
            lenEcho = Convert.ToInt32(ON_Sec_OFF_Sec_String, 16)
            OnSec = Int(CInt(lenEcho) / 65536)
            OffSec = Int(lenEcho And (65535))


            lblTxon4.Text = CStr(OnSec)
            lblTxoff4.Text = CStr(OffSec)

            If (OnSec + OffSec) = 0 Then
                lblPercent4.Text = 0
            Else
                lblPercent4.Text = Int(CDbl(OnSec) / (OnSec + OffSec) * 100)
            End If


            'MOD3:
            TempOnSecondsString = Mid(partialEcho, 129, 8)
            ' Digits 129 and 137 feed the labels ending in 5.
            lenEcho = Int(Convert.ToInt32(Strings.Left(TempOnSecondsString, 4), 16))
            If lenEcho > 32767 Then
                TempOn = CDbl(lenEcho) - 65536
            Else
                TempOn = CDbl(lenEcho)
            End If

            lenEcho = Int(Convert.ToInt32(Strings.Right(TempOnSecondsString, 4), 16))
            If lenEcho > 32767 Then
                TempOff = CInt(lenEcho) - 65536
            Else
                TempOff = CInt(lenEcho)
            End If
            lblTempon5.Text = CStr(TempOn)
            lblTempoff5.Text = CStr(TempOff)

            ON_Sec_OFF_Sec_String = Mid(partialEcho, 137, 8)
            lenEcho = Convert.ToInt32(ON_Sec_OFF_Sec_String, 16)
            OnSec = Int(CInt(lenEcho) / 65536)
            OffSec = Int(lenEcho And (65535))


            lblTxon5.Text = CStr(OnSec)
            lblTxoff5.Text = CStr(OffSec)

            If (OnSec + OffSec) = 0 Then
                lblPercent5.Text = 0
            Else
                lblPercent5.Text = Int(CDbl(OnSec) / (OnSec + OffSec) * 100)
            End If


            'MOD4:
            TempOnSecondsString = Mid(partialEcho, 145, 8)
            ' Digits 145 and 153 feed the labels ending in 6; this block's second word ends at
            ' digit 160, the last one read.
            lenEcho = Int(Convert.ToInt32(Strings.Left(TempOnSecondsString, 4), 16))


            If lenEcho > 32767 Then
                TempOn = CDbl(lenEcho) - 65536
            Else
                TempOn = CDbl(lenEcho)
            End If

            lenEcho = Int(Convert.ToInt32(Strings.Right(TempOnSecondsString, 4), 16))
            If lenEcho > 32767 Then
                TempOff = CInt(lenEcho) - 65536
            Else
                TempOff = CInt(lenEcho)
            End If
            lblTempon6.Text = CStr(TempOn)
            lblTempoff6.Text = CStr(TempOff)

            ON_Sec_OFF_Sec_String = Mid(partialEcho, 153, 8)
            lenEcho = Convert.ToInt32(ON_Sec_OFF_Sec_String, 16)
            OnSec = Int(CInt(lenEcho) / 65536)
            OffSec = Int(lenEcho And (65535))


            lblTxon6.Text = CStr(OnSec)
            lblTxoff6.Text = CStr(OffSec)

            If (OnSec + OffSec) = 0 Then
                lblPercent6.Text = 0
            Else
                lblPercent6.Text = Int(CDbl(OnSec) / (OnSec + OffSec) * 100)
            End If
            ' lblTimesTurnOn is made visible only after every block has parsed; an error earlier
            ' leaves its visibility as it was.
            lblTimesTurnOn.Visible = True
        End If
        ' Exit Sub keeps the success path from falling into the error handler below.
        Exit Sub
BadUsage:
        ' The status bar is not reset here; btnRadioUsage_Click does that after the call returns.
        MsgBox("Unable to read usage from repeater", MsgBoxStyle.Critical)
    End Sub

    Private Sub btnRadioUsage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRadioUsage.Click
        getRadioUsage()

        ' getRadioUsage reports a reply it cannot read itself, so this runs either way.
        ResetStatusBar()

    End Sub

    Private Sub btnClearUsage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetUsg.Click
        UpdateMessageStatusBarText("Usage Data", "Clear Usage Data")
        SetStatusBar()

        ' Sends "Z" with &H44 as the byte passed alongside it. The reply left in Echo is not
        ' examined, so the status bar is reset whatever the repeater answered.
        SendCommandToRadio("Z" & Chr(13) & Chr(10), &H44, Echo, 5000)


        ResetStatusBar()

    End Sub

    Private Sub btnClearEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearEvent.Click

        ' The twelve writes differ only in the two digits after "*0100", which step by 4 from 24
        ' to 50 hex, each followed by eight zeros. Echo is overwritten by each call and not
        ' examined.
        SendCommandToRadio("*01002400000000" & Chr(13) & Chr(10), &H20, Echo, 5000)
        SendCommandToRadio("*01002800000000" & Chr(13) & Chr(10), &H20, Echo, 5000)
        SendCommandToRadio("*01002C00000000" & Chr(13) & Chr(10), &H20, Echo, 5000)
        SendCommandToRadio("*01003000000000" & Chr(13) & Chr(10), &H20, Echo, 5000)
        SendCommandToRadio("*01003400000000" & Chr(13) & Chr(10), &H20, Echo, 5000)
        SendCommandToRadio("*01003800000000" & Chr(13) & Chr(10), &H20, Echo, 5000)
        SendCommandToRadio("*01003C00000000" & Chr(13) & Chr(10), &H20, Echo, 5000)
        SendCommandToRadio("*01004000000000" & Chr(13) & Chr(10), &H20, Echo, 5000)
        SendCommandToRadio("*01004400000000" & Chr(13) & Chr(10), &H20, Echo, 5000)
        SendCommandToRadio("*01004800000000" & Chr(13) & Chr(10), &H20, Echo, 5000)
        SendCommandToRadio("*01004C00000000" & Chr(13) & Chr(10), &H20, Echo, 5000)
        SendCommandToRadio("*01005000000000" & Chr(13) & Chr(10), &H20, Echo, 5000)

    End Sub

    Private Sub Terminal_Mode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Terminal_Mode.Click


        If SerialPort1.IsOpen = False Then SetSerialPort() 'opens port if necessary - makes sure it's set up correctly


        ' Checked is read as the state before this click, and this code flips it itself.
        If Terminal_Mode.Checked = True Then
            ' Leaving terminal mode re-enables the menu items disabled on entry, selects the first
            ' tab and stops Timer1, so received bytes are no longer drained into rtbTerm.
            In_Terminal_Mode = False
            Terminal_Mode.Checked = False
            tsmOpenFile.Enabled = True
            tsmSaveFile.Enabled = True
            tsmPageSetup.Enabled = True
            tsmPrintPreview.Enabled = True
            tsmPrint.Enabled = True
            tsmRead_Repeater.Enabled = True
            tsmProgram_Repeater.Enabled = True
            tsmUpgradeFirmware.Enabled = True

            tcMain.SelectedIndex = 0

            pnlTerminal.Visible = False
            tcMain.Visible = True
            Timer1.Enabled = False

        Else
            ' Entering terminal mode disables the file, print and repeater menu items while Timer1
            ' reads SerialPort1 on each tick.
            In_Terminal_Mode = True

            rtbTerm.Text = "" 'Clear terminal before entering Terminal Mode.

            Terminal_Mode.Checked = True
            tsmOpenFile.Enabled = False
            tsmSaveFile.Enabled = False
            tsmPageSetup.Enabled = False
            tsmPrintPreview.Enabled = False
            tsmPrint.Enabled = False
            tsmRead_Repeater.Enabled = False
            tsmProgram_Repeater.Enabled = False
            tsmUpgradeFirmware.Enabled = False

            Timer1.Enabled = True
            tcMain.Visible = False
            pnlTerminal.Visible = True
            Timer1.Enabled = True
            ' elapsedTime counts ticks with no data, or where IsOpen threw; it restarts from 0
            ' each time terminal mode is entered.
            elapsedTime = 0
        End If
    End Sub


    Private Sub rtbTerm_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbTerm.KeyPress

        ' Tab is marked handled and never sent to the port.
        If e.KeyChar = Chr(Keys.Tab) Then
            e.Handled = True
        ElseIf Connected = True Then

            ' Keys go out only while Connected is set, which EnableMenus_wComm does.
            If SerialPort1.IsOpen = False Then SetSerialPort() 'opens port if necessary - makes sure it's set up correctly
            Try
                SerialPort1.Write(e.KeyChar)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Cursor = Cursors.Default 'Change cursor back to default shape
            Finally
            End Try
        End If
        ' Clearing KeyChar stops the key being inserted locally, so rtbTerm shows only what Timer1
        ' reads back from the port.
        e.KeyChar = Chr(0)
    End Sub

    Sub UpdateStatusBarText(ByRef inTxt As String)

        lblStatusBar.Text = inTxt  'messages Status Bar
        ' Refresh repaints straight away, so the text shows even when a blocking serial call
        ' follows.
        Refresh()
    End Sub

    Sub DisableMenusNoComm()

        lblComStatus.Text = "Dis-Connected"
        lblComStatus.ForeColor = Color.Red
        lblComStatus.Refresh()
        ' Setting Connected to False also stops rtbTerm_KeyPress from writing to the port.
        Connected = False
        'menus that are disabled until a successful connection is established:
        tlpButtonsMain.Enabled = False
        mnuRepeater.Enabled = False
        btnRepeaterMode.Enabled = False
        btnRadioUsage.Enabled = False
        btnClearEvent.Enabled = False

    End Sub

    Sub EnableMenus_wComm()

        lblComStatus.Text = "Connected"
        lblComStatus.ForeColor = Color.Black
        lblComStatus.Refresh()
        ' Mirrors DisableMenusNoComm control by control, so the two switch the same set of
        ' controls.
        Connected = True
        'menus that are disabled until a successful connection is established:
        tlpButtonsMain.Enabled = True
        mnuRepeater.Enabled = True
        btnRepeaterMode.Enabled = True
        btnRadioUsage.Enabled = True
        btnClearEvent.Enabled = True

    End Sub

    Public Sub NormalizeAlignmentButtons()
        'On maint Rad Align tab
        'Radio Align:
        rbAutoDevU1.Checked = False
        ' All five alignment radio buttons are cleared and their six group boxes disabled before
        ' falling back to DMR.
        rbAutoDevL1.Checked = False
        rbAutoBalU1.Checked = False
        rbAutoBalL1.Checked = False
        rbCustomBal.Checked = False
        gbADEVH1.Enabled = False
        gbABALH1.Enabled = False
        gbADEVL1.Enabled = False
        gbABALL1.Enabled = False
        gbCustomDEV.Enabled = False
        gbCustomBal.Enabled = False

        rbDMR.Checked = True  'normalize alignment for DMR operation  Sometimes used for READ Repeater.

    End Sub

    Private Sub Timer1_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim i As Integer
        Dim temp As String
        Dim NumBytes As Integer

        ' IsOpen is checked inside Try; if it throws, the tick counts as idle and ends.
        Try
            If SerialPort1.IsOpen = False Then
                Exit Sub
            End If
        Catch ex As Exception
            elapsedTime += 1
            Exit Sub
        End Try

        If SerialPort1.IsOpen = False Then Exit Sub
        NumBytes = SerialPort1.BytesToRead

        temp = ""
        ' A tick with nothing waiting adds one to elapsedTime; a tick with data leaves it
        ' unchanged.
        If NumBytes = 0 Then
            elapsedTime += 1
        Else
            ' New Byte(NumBytes) has upper bound NumBytes, so the buffer is one byte larger than
            ' the count read into it.
            ByteBuffer2 = New Byte(NumBytes) {}

            SerialPort1.Read(ByteBuffer2, 0, NumBytes)

            For i = 0 To NumBytes - 1 'display recieved bytes

                ' Each byte becomes one character through Chr, with no multi-byte decoding; byte
                ' 65 appends "A".
                temp = temp + CChar(Chr(ByteBuffer2(i)))

            Next i

            rtbTerm.AppendText(temp)

        End If

    End Sub

    ''' <summary>
    ''' One handler serves all five sub-band buttons and chooses the letter from the sender's Name
    ''' at run time.
    ''' </summary>
    Private Sub rbSB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rbSB_M.Click, rbSB_G.Click, rbSB_0.Click, rbSB_B.Click, rbSB_A.Click
        Dim HexValue As String = ""
        Select Case sender.name 'Based on which radio button is clicked:
            Case "rbSB_0"
                EEModelNum(1) = "O"  'O value defaults to BOI or FCC depending on model number
            Case "rbSB_G"
                EEModelNum(1) = "G"

            Case "rbSB_A"
                EEModelNum(1) = "A"
            Case "rbSB_B"
                EEModelNum(1) = "B"
            Case "rbSB_M"
                EEModelNum(1) = "M"

        End Select

        ' The letter's character code in hex is what gets sent: "G" gives 47 and "M" gives 4D.
        HexValue = (Hex(Asc(EEModelNum(1))))
        lbl_SubBand.Text = Hex(Asc(EEModelNum(1)))
        rtbSubBand.Text = ""
        ' The free-text box is cleared and locked; rbSBOther_Click unlocks it.
        rtbSubBand.Enabled = False
        ' The command is cmd_Set_Write, then s8SubBand passed through formattedHexint with 4, then
        ' the hex code and CR; the reply is not checked.
        Dim send As String = cmd_Set_Write & formattedHexint(s8SubBand, 4) & HexValue & CR
        SendCommandToRadio(send, CByte(0), Echo, 5000)

    End Sub

    Private Sub rbSBOther_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rbSBOther.Click
        ' Nothing is sent here; the sub-band is written only when a letter is typed into
        ' rtbSubBand.
        lbl_SubBand.Text = ""
        rtbSubBand.Enabled = True
        rtbSubBand.Focus()
        Refresh()
    End Sub

    Private Sub rtbSubBand_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbSubBand.KeyPress

        Dim HexValue As String = ""
        Select Case e.KeyChar
            ' Backspace only blanks the label; the key still reaches the box and nothing is sent.
            Case Chr(8) 'back space
                lbl_SubBand.Text = ""
            Case Chr(27) ' Esc
                ' OldValue holds the box text saved at the last accepted letter.
                sender.text = OldValue
            Case Chr(13) 'carriage return
                e.Handled = True
                ' A box holding only a line break is emptied, and Enter itself is discarded.
                If (sender.text = CR) Or (sender.text = LF) Then
                    sender.text = ""
                End If
                e.KeyChar = Chr(0)

            Case Else
                ' Letters are upper-cased before the check, so "k" is sent as 4B; Char.IsLetter
                ' rejects digits and punctuation.
                e.KeyChar = UCase(e.KeyChar)
                If Char.IsLetter(e.KeyChar) = False Then 'Letters and numbers only

                    e.Handled = True

                End If

                If Not e.Handled Then
                    ' Each accepted letter is written to the repeater at once, with no Enter
                    ' needed.
                    EEModelNum(1) = e.KeyChar
                    HexValue = (Hex(Asc(EEModelNum(1))))
                    Dim send As String = cmd_Set_Write & formattedHexint(s8SubBand, 4) & HexValue & CR
                    SendCommandToRadio(send, CByte(0), Echo, 5000)
                    ' KeyPress runs before the character is inserted, so OldValue is the text as
                    ' it was before this letter.
                    OldValue = sender.text

                    lbl_SubBand.Text = Hex(Asc(EEModelNum(1)))

                End If
        End Select
        ' Alignment is re-applied after every key, whichever branch ran.
        rtbSubBand.SelectionAlignment = HorizontalAlignment.Center
        Cursor = Cursors.Default 'Change cursor back to default shape
    End Sub

End Class
