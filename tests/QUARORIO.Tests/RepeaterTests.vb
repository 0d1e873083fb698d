Imports System.Text
Imports System.Windows.Forms

''' <summary>
''' Read, Edit, Program, Terminal, Summary and Quit against the repeater stand-in, through the
''' form's menus and handlers.
''' </summary>
<Collection("UI")>
Public Class RepeaterTests

    ''' <summary>
    ''' An enabled Program item is taken as the sign that the read ran to the end.
    ''' </summary>
    Friend Shared Sub Read(ByVal f As frmMain)
        f.tsmRead_Repeater.PerformClick()
        Assert.True(f.tsmProgram_Repeater.Enabled, "the read did not finish")
    End Sub

    <Fact>
    Public Sub Read_fills_every_tab_from_the_repeater()
        Rig.Plug(RadioDataTests.Image())
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   Read(f)
                   ' The stored "465012500" is shown with three digits before the point and six
                   ' after.
                   Assert.Equal("465.012500", f.rtbTxFreq.Text)
                   Assert.Equal("460.012500", f.rtbRxFreq.Text)
                   Assert.Equal("ACME 42", f.rtbCustID.Text)
                   Assert.Equal("AB1", f.rtbMorseCodeID.Text)
                   Assert.Equal("120", f.rtbCallHangTime.Text)
                   Assert.Equal("300", f.rtbRepeaterHangTime.Text)
                   Assert.Equal("180", f.rtbTXTimeOutTimer.Text)
                   Assert.Equal(5, f.cmb_ColorCode.SelectedIndex)
                   Assert.Equal(0, f.cmbDMR_CallType.SelectedIndex)
                   Assert.Equal("1234567", f.rtbGenUnitID.Text)
                   ' The trims show as signed numbers decoded from their offset-by-128 bytes.
                   Assert.Equal("5", f.rtbTXFreqTrim.Text)
                   Assert.Equal("-3", f.rtbRXFreqTrim.Text)
                   ' The sub-band byte "M" checks rbSB_M.
                   Assert.True(f.rbSB_M.Checked)
                   Assert.Equal("Serial Number: SN12345678", f.lbllSerialNumber.Text)
                   Assert.True(f.rbDMR.Checked)
                   Assert.Equal("PRINERIO-465DMR", f.lblSUM_Model.Text)
                   Assert.Equal("44.12", f.lblSUM_FirmwareVersion.Text)
                   ' The label is built from the two-digit year "24" and the week "07", with a
                   ' leading space.
                   Assert.Equal(" 2024 week 7", f.lblSUM_DOM.Text)
                   Assert.Equal("1", f.lblTimesTurnOn.Text)
                   Assert.Equal("0", f.lblNumofPTTs.Text)
               End Sub)
        ' The read sends "*08" to the repeater.
        Assert.Contains("*08", Rig.Received())
    End Sub

    <Fact>
    Public Sub Edit_checks_each_field_before_it_is_kept()
        Rig.Plug(RadioDataTests.Image())
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   Read(f)
                   Ui.Messages.Clear()
                   ' Each rejected entry puts back the last good value. "465.013" gets the "not a
                   ' valid frequency" message. The empty RX entry and 480 MHz each get the 450 to
                   ' 470 MHz range message, three messages in all.
                   Rig.Enter(f.rtbTxFreq, "465.013")
                   Assert.Equal("465.012500", f.rtbTxFreq.Text)
                   Rig.Enter(f.rtbRxFreq, "")
                   Assert.Equal("460.012500", f.rtbRxFreq.Text)
                   Rig.Enter(f.rtbTxFreq, "480.000000")
                   Assert.Equal("465.012500", f.rtbTxFreq.Text)
                   Assert.Equal("465012500", RadioData.FreqInfo.TXFreq)
                   Assert.Equal(3, Ui.Messages.Count)
                   Assert.Contains("is not a valid frequency", Ui.Messages(0))
                   Assert.Contains("outside the radio's specified range of 450 to 470 MHz", Ui.Messages(1))
                   Assert.Contains("outside the radio's specified range of 450 to 470 MHz", Ui.Messages(2))
                   ' Leaving the timeout empty stores and shows "0" rather than rejecting the
                   ' entry.
                   f.rtbTXTimeOutTimer.Text = ""
                   Rig.Enter(f.rtbTXTimeOutTimer, "")
                   Assert.Equal("0", f.rtbTXTimeOutTimer.Text)
                   ' A valid frequency is kept and stored in RadioData as digits without the
                   ' point.
                   Rig.Enter(f.rtbTxFreq, "466.003125")
                   Assert.Equal("466.003125", f.rtbTxFreq.Text)
                   Assert.Equal("466003125", RadioData.FreqInfo.TXFreq)
                   ' 7000 is past the 6000 limit, so the field goes back to 120.
                   Rig.Enter(f.rtbCallHangTime, "7000")
                   Assert.Equal("120", f.rtbCallHangTime.Text)
                   Assert.Contains("Value must be between 0 and 6000", Ui.Messages.Last())
                   Rig.Enter(f.rtbCallHangTime, "250")
                   Assert.Equal(250, RadioData.DMRPrefs.CallHangTime)
                   ' A destination ID of 0 leaves the box empty.
                   Rig.Enter(f.rtbDMR_DestID, "0")
                   Assert.Equal("", f.rtbDMR_DestID.Text)
                   ' With call type index 2, the all-ones ID 16777215 is taken but warned against.
                   f.cmbDMR_CallType.SelectedIndex = 2
                   Rig.Enter(f.rtbDMR_DestID, "16777215")
                   Assert.Contains("This setting is NOT recommended", Ui.Messages.Last())
               End Sub)
        ' The accepted TX frequency was sent to the repeater in two commands, "*21" and "*22",
        ' each carrying "466003125".
        Assert.Contains("*21466003125", Rig.Received())
        Assert.Contains("*22466003125", Rig.Received())
    End Sub

    <Fact>
    Public Sub Read_takes_a_firmware_version_outside_the_44_series()
        ' With firmware "45.01" the settings still load, but the version label is left empty.
        Rig.Plug(RadioDataTests.Image(), firmware:="45.01")
        Ui.Run(Sub()
                   Read(Rig.Form)
                   Assert.Equal("465.012500", Rig.Form.rtbTxFreq.Text)
                   Assert.Equal("", Rig.Form.lblSUM_FirmwareVersion.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Read_and_Program_stop_cleanly_when_the_boot_loader_answers()
        ' The first read in application mode leaves the form connected. The device is then plugged
        ' again in boot mode.
        Rig.Plug(RadioDataTests.Image())
        Ui.Run(Sub() Read(Rig.Form))
        Rig.Plug(boot:=True)
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   Ui.Messages.Clear()
                   ' The queued No declines flashing, so the read ends with "Repeater is not
                   ' detected!".
                   Ui.Answers.Enqueue(DialogResult.No)
                   f.tsmRead_Repeater.PerformClick()
                   Assert.Contains("Repeater is not detected!", Ui.Messages.Last())
                   ' The form is no longer loading, so a changed call type is kept.
                   RadioData.DMRPrefs.CallType = 0
                   ' CallType is reset to 0 first, so any later change can only come from the
                   ' combo box handler now that loading is over.
                   f.cmbDMR_CallType.SelectedIndex = 1
                   f.cmbDMR_CallType.SelectedIndex = 2
                   Assert.Equal(1, RadioData.DMRPrefs.CallType)
                   ' Program fails at the application ping, and the cursor must be back to default
                   ' even on this failure path.
                   f.tsmProgram_Repeater.PerformClick()
                   Assert.Contains(Ui.Messages, Function(m) m.Contains("App ping failed"))
                   Assert.Equal(Cursors.Default, f.Cursor)
               End Sub)
    End Sub

    <Fact>
    Public Sub Program_writes_the_edited_settings_to_the_repeater()
        Rig.Plug(RadioDataTests.Image())
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   Read(f)
                   ' The customer ID is set directly, while the hang time goes through Rig.Enter
                   ' so that it passes the field check before it is kept.
                   f.rtbCustID.Text = "NEW OWNER"
                   Rig.Enter(f.rtbRepeaterHangTime, "450")
                   f.cmb_ColorCode.SelectedIndex = 9
                   f.tsmProgram_Repeater.PerformClick()
               End Sub)
        ' Rig.StateFile("image") returns the settings that the device stored after Program.
        Dim image = Rig.StateFile("image")
        Assert.Equal("NEW OWNER", Encoding.ASCII.GetString(image, u8CustomerIDNum, 9))
        ' The repeater hang time is stored as 16 bits at u16DMR_CallHangTime, the same pair that
        ' decodes as 300 from the image.
        Assert.Equal(450, BitConverter.ToUInt16(image, u16DMR_CallHangTime))
        Assert.Equal(9, image(u8DMR_ColorCode))
        Assert.Equal("465012500", Encoding.ASCII.GetString(image, stChannel0_u8TxFreq, 9))
        ' Program stamps the same month-day-year number as RadioDataToOutbuf.
        Assert.Equal(Today.Month * 1000000 + Today.Day * 10000 + Today.Year, BitConverter.ToInt32(image, u32dop))
        Assert.Contains("*04", Rig.Received())
        ' A second read proves that the repeater now returns the programmed values.
        Ui.Run(Sub()
                   Read(Rig.Form)
                   Assert.Equal("NEW OWNER", Rig.Form.rtbCustID.Text)
                   Assert.Equal("450", Rig.Form.rtbRepeaterHangTime.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Terminal_mode_shows_what_the_repeater_answers()
        Rig.Plug()
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   ' Terminal mode replaces the tabs with the terminal panel and disables Read
                   ' until it is turned off again.
                   f.Terminal_Mode.PerformClick()
                   Assert.True(f.pnlTerminal.Visible)
                   Assert.False(f.tsmRead_Repeater.Enabled)
                   ' Each character goes through the non-public KeyPress handler, as typing would.
                   ' The reply arrives later, so it is waited for.
                   For Each c In "*07"
                       Rig.Raise("rtbTerm_KeyPress", f.rtbTerm, New KeyPressEventArgs(c))
                   Next
                   Assert.True(Ui.WaitFor(Function() f.rtbTerm.Text.Contains("PRINERIO-465DMR"), 5), f.rtbTerm.Text)
                   ' The terminal text must begin with "**0077".
                   Assert.StartsWith("**0077", f.rtbTerm.Text)
                   f.Terminal_Mode.PerformClick()
                   Assert.True(f.tcMain.Visible)
                   Assert.True(f.tsmRead_Repeater.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub Summary_keys_toggle_the_on_time_between_days_and_hours()
        Rig.Plug()
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   Read(f)
                   ' Ctrl+Shift+R switches the on-time display. Pressing it twice must give back
                   ' the "days" form.
                   Dim keys As New KeyEventArgs(System.Windows.Forms.Keys.R Or System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift)
                   Dim before = f.lblRadioOnTime.Text
                   Rig.Raise("frmMain_KeyDown", f, keys)
                   Dim other = f.lblRadioOnTime.Text
                   Rig.Raise("frmMain_KeyDown", f, keys)
                   Assert.Contains(" days, ", before)
                   Assert.StartsWith("0 hours, 0 mins, ", other)
                   Assert.Contains(" days, ", f.lblRadioOnTime.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Quit_asks_first_and_resets_a_connected_repeater()
        Rig.Plug()
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   Read(f)
                   Ui.Answers.Enqueue(DialogResult.No)
                   ' The queued No sets Cancel to True, and no "*00" is sent.
                   Dim stay As New FormClosingEventArgs(CloseReason.UserClosing, False)
                   Rig.Raise("frmMain_FormClosing", f, stay)
                   Assert.True(stay.Cancel)
                   Assert.DoesNotContain("*00", Rig.Received())
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   Dim go As New FormClosingEventArgs(CloseReason.UserClosing, False)
                   ' After Yes the close goes ahead, the serial port is closed, and "*00" with a
                   ' line feed reaches the repeater.
                   Rig.Raise("frmMain_FormClosing", f, go)
                   Assert.False(go.Cancel)
                   Assert.False(f.SerialPort1.IsOpen)
               End Sub)
        Assert.Contains("*00" & vbLf, Rig.Received())
    End Sub
End Class
