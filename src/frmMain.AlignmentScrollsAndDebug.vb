' Handlers on the main form drive the radio's factory alignment screen over the serial link. Each
' scroll bar, button or key handler follows the same pattern: update the on-screen value, copy it
' into the shared Types.RadioData record and its summary label, build a command string, and send
' it with SendCommandToRadio. Several handlers then read the radio's reply from the shared Echo
' field and parse a hex value out of it. Choosing an alignment option first stops any CW id by
' clicking the transmit button and puts the radio in alignment mode. Firmware, ping, boot and
' defaults actions check the connection status label first.
Partial Friend Class frmMain
    Inherits Form

    Private Sub rbIF_Trim_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbIF_Trim.CheckedChanged
        ' Nothing happens while the shared reading flag is set, so no alignment command is sent
        ' during that time.
        If reading Then Exit Sub

        ' A red transmit button means a CW id is in progress; clicking it stops the id before the
        ' radio changes mode.
        If btnTransmit.BackColor = Color.Red Then
            'stop any CW id
            btnTransmit.PerformClick()
        End If

        If rbIF_Trim.Checked = True Then
            NormalizeAlignmentButtons()
            SendCommandToRadio("*1700", 12, Echo, 5000)  ' puts the radio in alignment mode
            SetAlignFreqDisp(5)

            gbRXOffset.Enabled = True
            SetFactoryAlignmentHelpRTB(sender)
        Else
            ' Unchecking only disables the offset group; no command is sent to the radio.
            gbRXOffset.Enabled = False
        End If
    End Sub

    Private Sub hsRXFreq1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsRXFreq1.Scroll
        ' A scroll event that does not change the value sends nothing.
        If e.NewValue = e.OldValue Then Exit Sub

        Dim CommandLine, LocalUnit As String
        Dim Sent As Integer

        Cursor = Cursors.WaitCursor
        rtbRXFreqTrim.Text = e.NewValue.ToString
        rtbRXFreqTrim.SelectionAlignment = HorizontalAlignment.Center

        ' The checked channel radio button decides which trim field is stored. If none is checked,
        ' no field is stored but the command is still sent.
        If rbczero1.Checked = True Then
            Types.RadioData.FreqInfo.RxTrim = CInt(Val(rtbRXFreqTrim.Text))
            lblSUM_Rxtrim.Text = rtbRXFreqTrim.Text
        ElseIf rbCplus1.Checked = True Then
            Types.RadioData.FreqInfo.RxCplus = CInt(Val(rtbRXFreqTrim.Text))
            lblSUM_RxCplus.Text = rtbRXFreqTrim.Text
        ElseIf rbCminus1.Checked = True Then
            Types.RadioData.FreqInfo.RxCminus = CInt(Val(rtbRXFreqTrim.Text))
            lblSUM_RxCminus.Text = rtbRXFreqTrim.Text
        End If

        ' The trim is offset by 128 so a negative value becomes a non-negative byte, for example
        ' -5 becomes 123, and is then formatted to width 2.
        LocalUnit = formattedHexint(CInt(Val(rtbRXFreqTrim.Text) + 128), 2)
        CommandLine = cmd_Set_Rx_trim & LocalUnit

        Sent = 12   'RxTrim

        'Send to COM port
        SendCommandToRadio(CommandLine, Sent, Echo, 5000)
        Cursor = Cursors.Default

    End Sub

    Private Sub hsTXFreq1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsTXFreq1.Scroll
        If e.NewValue = e.OldValue Then Exit Sub

        Dim CommandLine, LocalUnit As String
        Dim Sent As Integer

        Cursor = Cursors.WaitCursor
        rtbTXFreqTrim.Text = e.NewValue.ToString
        rtbTXFreqTrim.SelectionAlignment = HorizontalAlignment.Center

        ' Same channel choice as the receive trim: zero, plus or minus offset selects which
        ' transmit field and summary label get the value.
        If rbczero1.Checked = True Then
            Types.RadioData.FreqInfo.TxTrim = CInt(Val(rtbTXFreqTrim.Text))
            lblSUM_TXTrim.Text = rtbTXFreqTrim.Text
        ElseIf rbCplus1.Checked = True Then
            Types.RadioData.FreqInfo.TxCplus = CInt(Val(rtbTXFreqTrim.Text))
            lblSUM_TxCplus.Text = rtbTXFreqTrim.Text
        ElseIf rbCminus1.Checked = True Then
            Types.RadioData.FreqInfo.TxCminus = CInt(Val(rtbTXFreqTrim.Text))
            lblSUM_TxCminus.Text = rtbTXFreqTrim.Text
        End If

        ' Uses the same +128 offset as the receive trim, so a trim of 0 is sent as 128.
        LocalUnit = formattedHexint(CInt(Val(rtbTXFreqTrim.Text) + 128), 2)
        CommandLine = cmd_Set_Tx_trim & LocalUnit

        Sent = 12   'TxTrim

        'Send to COM port
        SendCommandToRadio(CommandLine, Sent, Echo, 5000)
        Cursor = Cursors.Default

    End Sub

    Private Sub hsABALH1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsABALH.Scroll
        If e.NewValue = e.OldValue Then Exit Sub

        ' With late binding, the integer scroll value is assigned straight to Text and converted
        ' back with CInt when the command is built.
        rtbABALH.Text = e.NewValue
        Types.RadioData.FreqInfo.AutoBalHigh = e.NewValue
        rtbABALH.SelectionAlignment = HorizontalAlignment.Center

        'Autobal (special)
        lblSUM_AutoBalHigh.Text = rtbABALH.Text

        Cursor = Cursors.WaitCursor

        Dim CommandLine As String = cmd_Set_Tx_auto_high_balance + formattedHexint(CInt(rtbABALH.Text), 2)
        SendCommandToRadio(CommandLine, 12, Echo, 5000)
        ' The reply is read back from Echo. Characters 11 and 12 hold a two-digit hex value, which
        ' becomes the resulting modulation balance.
        Dim Rcvd As Integer = hex2numDbl(Mid(Echo, 11, 2))
        rtbMODBAL.Text = Rcvd
        rtbMODBAL.SelectionAlignment = HorizontalAlignment.Center

        Types.RadioData.FreqInfo.Ch0Bal = Rcvd
        Cursor = Cursors.Default

    End Sub

    Private Sub hsABALL1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsABALL1.Scroll
        ' Focus moves to the text box on every scroll event, including ones where the value did
        ' not change.
        If rtbABALL1.Focused = False Then
            rtbABALL1.Focus()
        End If
        If e.NewValue = e.OldValue Then Exit Sub

        rtbABALL1.Text = e.NewValue
        Types.RadioData.FreqInfo.AutoBalLow = e.NewValue
        rtbABALL1.SelectionAlignment = HorizontalAlignment.Center

        'Autobal (special)
        lblSUM_AutoBalLow.Text = rtbABALL1.Text

        Cursor = Cursors.WaitCursor

        Dim CommandLine As String = cmd_Set_Tx_auto_low_balance + formattedHexint(CInt(rtbABALL1.Text), 2)
        SendCommandToRadio(CommandLine, 12, Echo, 5000)
        ' The low setting reads its result the same way as the high one, and it also updates the
        ' custom balance summary label.
        Dim Rcvd As Integer = hex2numDbl(Mid(Echo, 11, 2))

        rtbMODBAL.Text = Rcvd
        rtbMODBAL.SelectionAlignment = HorizontalAlignment.Center

        lblSumCustomBal.Text = rtbMODBAL.Text
        Types.RadioData.FreqInfo.Ch0Bal = Rcvd
        Cursor = Cursors.Default

    End Sub

    Private Sub hsADEVL1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsADEVL1.Scroll
        If rtbADEVL1.Focused = False Then
            rtbADEVL1.Focus()
        End If
        If e.NewValue = e.OldValue Then Exit Sub

        rtbADEVL1.Text = e.NewValue
        Types.RadioData.FreqInfo.AutoDevLow = e.NewValue
        rtbADEVL1.SelectionAlignment = HorizontalAlignment.Center

        'Autodev (special)
        lblSUM_Autodevlow.Text = rtbADEVL1.Text

        Cursor = Cursors.WaitCursor

        Dim CommandLine As String = cmd_Set_Tx_auto_low_deviation + formattedHexint(CInt(rtbADEVL1.Text), 2)
        SendCommandToRadio(CommandLine, 12, Echo, 5000)
        ' Deviation replies use the same layout as balance replies: two hex digits at position 11
        ' of Echo, stored as the channel-0 deviation.
        Dim Rcvd As Integer = hex2numDbl(Mid(Echo, 11, 2))

        rtbDev.Text = Rcvd
        rtbDev.SelectionAlignment = HorizontalAlignment.Center
        lblSumCustomDev.Text = rtbDev.Text
        Types.RadioData.FreqInfo.Ch0Dev = Rcvd

        Cursor = Cursors.Default

    End Sub

    Private Sub hsADEVH1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsADEVH1.Scroll
        If rtbADEVH1.Focused = False Then
            rtbADEVH1.Focus()
        End If
        If e.NewValue = e.OldValue Then Exit Sub

        rtbADEVH1.Text = e.NewValue
        Types.RadioData.FreqInfo.AutoDevHigh = e.NewValue
        rtbADEVH1.SelectionAlignment = HorizontalAlignment.Center

        'Autodev (special)
        lblSUM_AutoDevHigh.Text = rtbADEVH1.Text

        Cursor = Cursors.WaitCursor

        Dim CommandLine As String = cmd_Set_Tx_auto_high_deviation + formattedHexint(CInt(rtbADEVH1.Text), 2)
        SendCommandToRadio(CommandLine, 12, Echo, 5000)
        Dim Rcvd As Integer = hex2numDbl(Mid(Echo, 11, 2))

        rtbDev.Text = Rcvd
        rtbDev.SelectionAlignment = HorizontalAlignment.Center
        Types.RadioData.FreqInfo.Ch0Dev = Rcvd

        Cursor = Cursors.Default

    End Sub

    Private Sub hsMorseCodeTrim_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsMorseCodeTrim.Scroll
        If hsMorseCodeTrim.Focused = False Then
            hsMorseCodeTrim.Focus()
        End If
        If e.NewValue = e.OldValue Then Exit Sub

        rtbMorseCodeTrim.Text = e.NewValue
        Types.RadioData.FeaturesAndOptions.MorseCodeTrim = e.NewValue
        rtbMorseCodeTrim.SelectionAlignment = HorizontalAlignment.Center

        Cursor = Cursors.WaitCursor

        ' Only the trim value is sent; nothing is read back from the echo.
        Dim CommandLine As String = cmd_Set_CWid_trim + formattedHexint(CInt(rtbMorseCodeTrim.Text), 2)

        SendCommandToRadio(CommandLine, 12, Echo, 5000)
        Cursor = Cursors.Default

    End Sub

    Private Sub btnSettingCWIDAmplitude1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettingCWIDAmplitude1.Click
        Dim CommandLine As String
        ' The button's back color holds the on/off state. LightGreen means amplitude setting is
        ' active, so a click sends *7900 and restores the normal look; any other color sends
        ' *7901.
        If btnSettingCWIDAmplitude1.BackColor = Color.LightGreen Then
            btnSettingCWIDAmplitude1.BackColor = SystemColors.ButtonFace
            btnSettingCWIDAmplitude1.Text = "Set CWID Amplitude"
            CommandLine = "*7900"
        Else
            btnSettingCWIDAmplitude1.BackColor = Color.LightGreen
            btnSettingCWIDAmplitude1.Text = "Setting CWID Amplitude"
            CommandLine = "*7901"
        End If

        SendCommandToRadio(CommandLine, 10, Echo, 5000)

    End Sub

    Private Sub rbCWID_Lvl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCWID_Lvl.CheckedChanged
        If btnTransmit.BackColor = Color.Red Then
            'stop any CW id
            btnTransmit.PerformClick()
        End If

        If rbCWID_Lvl.Checked = True Then
            gbCDW_Lvl.Enabled = True
            SetFactoryAlignmentHelpRTB(sender)
            ' Each label's AccessibleDescription holds its fixed prefix, and the current frequency
            ' text is appended to it.
            lblTXFrequency.Text = lblTXFrequency.AccessibleDescription & rtbTxFreq.Text & " MHz"
            lblRXFreqTrim.Text = lblRXFreqTrim.AccessibleDescription & rtbRxFreq.Text.ToString & " MHz"
            lblTXFrequency.Visible = True
            lblRXFreqTrim.Visible = False

            NormalizeAlignmentButtons()
            SendCommandToRadio("*1700", 12, Echo, 5000)  ' puts the radio in alignment mode
            ' The short pause after entering alignment mode gives the radio time before other
            ' commands follow.
            System.Threading.Thread.Sleep(300)
            ' The alignment-mode button stays disabled while this option is selected and is
            ' enabled again when it is deselected.
            btnAlignmentMode.Enabled = False

        Else
            gbCDW_Lvl.Enabled = False
            btnAlignmentMode.Enabled = True
        End If

        Cursor = Cursors.Default

    End Sub

    Private Sub btCD_CAL_HI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCD_CAL_HI.Click
        Dim CommandLine As String
        Dim XReceived As Integer
        Dim Sent As Integer

        XReceived = Types.RadioData.FreqInfo.RxCDon
        ' A stored level of 0 means no high calibration point has been entered, so nothing is
        ' sent.
        If XReceived = 0 Then
            Exit Sub
        End If

        Sleep(500)                     ' Let the radio settle before notching it up
        ' The level is sent as its absolute value times ten in a 4-wide field, so -95 becomes 950,
        ' followed by a carriage return.
        CommandLine = cmd_CD_Hi_Cal_Pnt + formattedString(Math.Abs(XReceived * 10), 4) & vbCr
        Sent = 18
        SendCommandToRadio(CommandLine, Sent, Echo, 5000)

        XReceived = Len(Echo)
        ' Characters 15 to 18 of Echo are a four-digit hex value, which is stored as the ADC count
        ' for the high point.
        XReceived = hex2numDbl(Mid(Echo, 15, 4))   '' translate into binary

        Types.RadioData.FreqInfo.CdhighAdcCounts = XReceived
        lblHiCal.Text = XReceived

        Cursor = Cursors.Default

    End Sub

    Private Sub btCD_CAL_LOW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCD_CAL_LOW.Click
        Dim CommandLine As String
        Dim XReceived As Integer
        Dim Sent As Integer

        XReceived = Types.RadioData.FreqInfo.RxCDoff
        If XReceived = 0 Then
            Exit Sub
        End If

        Sleep(500)                             ' Let the radio settle before notching it up
        ' Works like the high point but uses the off level and the low calibration command, and
        ' stores the result as the low ADC count.
        CommandLine = cmd_CD_Lo_Cal_Pnt + formattedString(Math.Abs(XReceived * 10), 4) & vbCr
        Sent = 18
        SendCommandToRadio(CommandLine, Sent, Echo, 5000)
        ' we are looking for a 4 digit hex number
        XReceived = Len(Echo)
        XReceived = hex2numDbl(Mid(Echo, 15, 4))   '' translate into binary
        Types.RadioData.FreqInfo.CdLowAdcCounts = XReceived
        lblLowCal.Text = XReceived
        Cursor = Cursors.Default

    End Sub

    Private Sub FlashFirmware_boot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlashFirmware_boot.Click
        ' The Static dialog is kept between clicks, so InitialDirectory remembers the folder of
        ' the last chosen file.
        Static dlgFirmware As New OpenFileDialog
        Dim sr As System.IO.StreamReader
        Dim strfirstline As String
        Cursor = Cursors.Default
        Refresh()

        dlgFirmware.Filter = "Radio Data Files (*.srec)|*.srec"
        dlgFirmware.FilterIndex = 1
        If dlgFirmware.InitialDirectory = "" Then dlgFirmware.InitialDirectory = Application.StartupPath

        If dlgFirmware.ShowDialog() = Windows.Forms.DialogResult.OK Then
            dlgFirmware.InitialDirectory = IO.Path.GetDirectoryName(dlgFirmware.FileName)
            FileName = dlgFirmware.FileName
        Else
            Exit Sub
        End If

        sr = My.Computer.FileSystem.OpenTextFileReader(FileName)
        ' Only the first line is read, and the reader is closed before the upgrade opens the file
        ' again.
        strfirstline = sr.ReadLine
        sr.Close()

        ' The file must start with this exact header line; any other first line rejects the file
        ' before anything is sent.
        If strfirstline <> "RADIOTYPE=PRINERIO465" Then
            MsgBox("This file is not for this radio!")
        Else
            If UpgradeFirmware(FileName) Then
                ' The reset command is sent only after UpgradeFirmware reports success.
                SerialPort1_Write(COMMAND_RESET)
                MsgBox("Upgrade firmware complete. Reset Repeater", MsgBoxStyle.OkOnly, "Upgrade Successful!")
            Else
                MsgBox("Upgrading firmware failed")
            End If
            Cursor = Cursors.Default
            Refresh()
        End If

    End Sub

    Private Sub PingApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PingApp.Click

        If lblComStatus.Text <> "Connected" Then
            MsgBox("Repeater is not ""Connected"".", MsgBoxStyle.OkOnly, "No Repeater")
            Exit Sub
        End If

        If Not SerialPort1.IsOpen = True Then
            SerialPort1.Open()
        End If

        ' The ping sends "?" and counts as passed if the reply in Echo contains a "?" anywhere.
        SendCommandToRadio("?", 2, Echo, 5000)
        If InStr(Echo, "?") = 0 Then
            MsgBox("App ping failed")
        Else
            MsgBox("App ping passed")
        End If

        Cursor = Cursors.Default
        Refresh()

    End Sub

    Private Sub GotoBoot_app_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoBoot_app.Click

        If lblComStatus.Text <> "Connected" Then
            MsgBox("Repeater is not ""Connected"".", MsgBoxStyle.OkOnly, "No Repeater")
            Exit Sub
        End If

        If Not SerialPort1.IsOpen = True Then
            SerialPort1.Open()
        End If

        ' The boot command is sent only after a successful ping. Its reply is not checked.
        SendCommandToRadio("?", 2, Echo, 5000)
        If InStr(Echo, "?") = 0 Then
            MsgBox("App ping failed")
            Exit Sub
        End If

        SendCommandToRadio(cmd_Set_GoToBoot, 3, Echo, 5000)

        Cursor = Cursors.Default
        Refresh()

    End Sub

    Private Sub btnLoadDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadDefaults.Click

        If lblComStatus.Text <> "Connected" Then
            MsgBox("Repeater is not ""Connected"".", MsgBoxStyle.OkOnly, "No Repeater")
            Exit Sub
        End If

        If Not SerialPort1.IsOpen = True Then
            ' Unlike the other actions, a closed port here is set up through SetSerialPort rather
            ' than a plain Open.
            SetSerialPort()
        End If

        SendCommandToRadio("?", 2, Echo, 5000)
        If InStr(Echo, "?") = 0 Then
            MsgBox("App ping failed")
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        SendCommandToRadio(cmd_Set_defaults, 3, Echo, 5000)
        Cursor = Cursors.Default
        Refresh()

        MsgBox("Finished Programming Defaults")

    End Sub

    Private Sub cmdProgSerNumb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProgSerNumb.Click

        Dim Tstring As String
        ' Appending ten spaces and keeping the left ten always gives exactly 10 characters: "AB"
        ' becomes "AB" plus eight spaces, and longer input is cut off.
        Tstring = Strings.Left(rtbSerNumb.Text & "          ", 10)
        Types.RadioData.ProductID.RadioSerialNum = Tstring
        lbllSerialNumber.Text = lbllSerialNumber.AccessibleDescription & Types.RadioData.ProductID.RadioSerialNum
        lblSUM_SerialNumber.Text = Types.RadioData.ProductID.RadioSerialNum

        ' The command is the write prefix plus the serial-number address u8Serial, formatted to
        ' width 4.
        Dim CommandLine As String = cmd_Set_Write + formattedHexint(u8Serial, 4)

        For i = 1 To 10
            ' Each character is added as two hex digits of its character code, for example "A"
            ' (65) becomes "41" and a space becomes "20".
            CommandLine = CommandLine & Strings.Right("00" & Trim(Hex(Asc(Mid(Tstring, i, 1)))), 2)
        Next

        CommandLine = CommandLine & vbCr
        SendCommandToRadio(CommandLine, 58, Echo, 5000)

        Dim XReceived As Integer
        XReceived = Len(Echo)

        MsgBox("Finished Programming Serial Number")

    End Sub

    Private Sub rtbRxCDon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbRxCDon.KeyPress

        Dim TValue As Double

        Dim MyStartPosition As Integer = 0

        Dim idx As Integer
        Dim idy As Integer
        Dim MyAltVal As Integer
        Dim MyString As String

        ' Only the Enter key commits the value. Other keys fall through and just re-center the
        ' text.
        If e.KeyChar = vbCr Then

            ' Val reads the leading number in the text, and assigning it to an Integer rounds it.
            ' The cleaned number is written back to the box.
            MyAltVal = Val(sender.Text)
            sender.Text = MyAltVal

            If Range.CompareMinMax(sender) = True Then


                ' Beyond the range check, only levels from -125 to -70 inclusive are accepted.
                ' Anything outside that range leaves silently without storing or sending.
                If MyAltVal > -70 Or MyAltVal < -125 Then
                    Exit Sub
                Else


                    Types.RadioData.FreqInfo.RxCDon = MyAltVal
                    btCD_CAL_HI.Text = MyAltVal

                    MyString = Strings.Right("0000" & -(MyAltVal * 10), 4)

                    sender.Text = MyAltVal
                    sender.MaxLength = MyLength
                    sender.Focus()
                    sender.Select(MyStartPosition, sender.Text.Length)

                    TValue = MyAltVal

                    ' currently pretending Range is negitive, but working with positive numbers.

                    TValue = 65536 + TValue

                    ' The value is split into high and low bytes: 65441 gives idx = 255 and idy =
                    ' 161.
                    idx = Fix(TValue / 256)
                    idy = Fix(TValue - idx * 256)

                    ' The low byte comes before the high byte after the s16CdHiCal address, so -95
                    ' is written as A1 then FF.
                    MyString = cmd_Set_Write + formattedHexint(s16CdHiCal, 4) + formattedHexint(idy, 2) + formattedHexint(idx, 2)
                    '*02 007A XX XX
                    'Send to COM port
                    MyAltVal = Len(MyString)
                    SendCommandToRadio(MyString & vbCr, 12, Echo, 5000)
                    Cursor = Cursors.Default

                End If

            End If
        End If
        sender.SelectionAlignment = HorizontalAlignment.Center

        Exit Sub

    End Sub

End Class
