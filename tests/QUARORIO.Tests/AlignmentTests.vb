Imports System.Windows.Forms

''' <summary>
''' The Alignment tab, usage, voice message, Morse ID and factory recall against the repeater
''' stand-in: what it receives, and what the form and RadioData show afterwards.
''' </summary>
<Collection("UI")>
Public Class AlignmentTests

    ''' <summary>Reads the repeater and enters the Alignment tab, accepting its warning.</summary>
    Private Shared Function Aligned() As frmMain
        ' Plugging in the image from RadioDataTests gives the form a repeater to read before the
        ' Alignment tab is entered.
        Rig.Plug(RadioDataTests.Image())
        Dim f = Rig.Form
        RepeaterTests.Read(f)
        ' Set again before every entry to the tab; with it set, the tests expect exactly one
        ' warning, and the answer queued next decides whether the tab stays selected.
        alignwarn = True
        Ui.Messages.Clear()
        Ui.Answers.Enqueue(DialogResult.OK)
        ' Index 1 is the Alignment tab; the assert below confirms the switch was not refused after
        ' the queued OK.
        f.tcMain.SelectedIndex = 1
        Assert.Equal("tpAutoAlignment", f.tcMain.SelectedTab.Name)
        ' Single passes only because the message list was cleared just before, so the duplexer
        ' warning must be the one and only message raised by entering the tab.
        Assert.Contains("DO NOT OPERATE THROUGH THE DUPLEXER", Ui.Messages.Single())
        Return f
    End Function

    Private Shared Function LastSent() As String
        ' The trailing line feed is trimmed first, or Split would end on an empty string; for
        ' example "*9806\n*1703\n" becomes "*9806\n*1703" and yields "*1703".
        Return Rig.Received().TrimEnd(ChrW(10)).Split(ChrW(10)).Last()
    End Function

    Private Shared Sub Scroll(ByVal bar As HScrollBar, ByVal handler As String, ByVal value As Integer)
        ' The handler is raised by name with a ThumbPosition event, old value taken from the bar
        ' and new value given, so the form's Scroll code runs as if the thumb were dragged.
        Rig.Raise(handler, bar, New ScrollEventArgs(ScrollEventType.ThumbPosition, bar.Value, value))
    End Sub

    <Fact>
    Public Sub Frequency_panel_trims_and_keys_the_transmitter()
        Ui.Run(Sub()
                   Dim f = Aligned()
                   ' Entering the tab leaves these three commands in the received text, in this
                   ' order.
                   Assert.Contains("*9806" & vbLf & "*1703" & vbLf & "*157D" & vbLf, Rig.Received())
                   Scroll(f.hsRXFreq1, "hsRXFreq1_Scroll", 127)
                   ' The trim goes out as one hex byte offset by 128: 127 + 128 = 255 gives FF,
                   ' and -128 + 128 = 0 gives 00.
                   Assert.Equal("*15FF", LastSent())
                   Assert.Equal(127, RadioData.FreqInfo.RxTrim)
                   Scroll(f.hsRXFreq1, "hsRXFreq1_Scroll", -128)
                   Assert.Equal("*1500", LastSent())
                   Assert.Equal(-128, RadioData.FreqInfo.RxTrim)
                   ' Assigning Value directly raises no Scroll event in Windows Forms, which is
                   ' why the helper above raises the handler by name.
                   f.hsRXFreq1.Value = -128
                   f.hsRXFreq1.Value = 127
                   f.rbCplus1.Checked = True
                   Assert.Contains("*1701", Rig.Received())
                   f.btnTransmit.PerformClick()
                   ' Transmit both sends *13 and turns the button red; Receive must send *14 and
                   ' take the red away again.
                   Assert.Equal(Drawing.Color.Red, f.btnTransmit.BackColor)
                   Assert.Equal("*13", LastSent())
                   Rig.Enter(f.rtbTXFreqTrim, "10")
                   ' The same offset by 128 applies to the TX trim: 10 + 128 = 138, which is 8A.
                   Assert.Equal("*168A", LastSent())
                   Assert.Equal(10, RadioData.FreqInfo.TxCplus)
                   f.btnReceive.PerformClick()
                   Assert.Equal("*14", LastSent())
                   Assert.NotEqual(Drawing.Color.Red, f.btnTransmit.BackColor)
                   f.rbHighPower.Checked = True
                   f.btnTransmit.PerformClick()
                   ' With high power chosen, the last line after Transmit is *46C8 instead of *13.
                   Assert.Equal("*46C8", LastSent())
                   f.btnReceive.PerformClick()
                   ' An empty receive frequency box before choosing the centre step must still
                   ' leave the help text set and the cursor back at Default.
                   f.rtbRxFreq.Text = ""
                   f.rbCentrFreq.Checked = True
                   Assert.Contains("best receive frequency", QUARORIO.My.MyProject.Forms.frmHelp.rtbFactoryAlignHelp.Text)
                   Assert.Equal(Cursors.Default, f.Cursor)
               End Sub)
    End Sub

    <Fact>
    Public Sub DevBal_panel_shows_what_the_repeater_reads_back()
        Ui.Run(Sub()
                   Dim f = Aligned()
                   f.btnDevBal.PerformClick()
                   Assert.Equal(f.lblTXFrequency.AccessibleDescription & "470.000000 MHz", f.lblTXFrequency.Text)
                   ' Opening the DevBal panel leaves these three commands in the received text.
                   Assert.Contains("*9802" & vbLf & "*1705" & vbLf & "*266E" & vbLf, Rig.Received())
                   ' The stand-in puts the channel (465.0125 MHz) on the line through the 450 and
                   ' 470 MHz points: 100 + (200 - 100) * 0.750625 = 175.
                   Rig.Enter(f.rtbABALH, "200")
                   ' Here the value is sent unshifted: 200 is C8.
                   Assert.Equal("*26C8", LastSent())
                   Assert.Equal(200, RadioData.FreqInfo.AutoBalHigh)
                   Assert.Equal("175", f.rtbMODBAL.Text)
                   Rig.Enter(f.rtbADEVL1, "90")
                   ' Also unshifted: 90 is 5A.
                   Assert.Equal("*275A", LastSent())
                   Assert.Equal("120", f.rtbDev.Text)
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   ' The queued Yes answers the warning, after which the form is expected to send
                   ' *19 followed by Ch0Bal as two hex digits.
                   f.rbCustomDev.Checked = True
                   Assert.Contains("will remove the Auto Align values", Ui.Messages.Last())
                   Assert.Equal("*19" & RadioData.FreqInfo.Ch0Bal.ToString("X2"), LastSent())
                   ' Selecting Custom again after Auto must not warn a second time, so the message
                   ' count is expected to stay the same.
                   Dim warnings = Ui.Messages.Count
                   f.rbAutoBalU1.Checked = True
                   f.rbCustomDev.Checked = True
                   Assert.Equal(warnings, Ui.Messages.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub Misc_panel_sets_IF_trim_and_CW_ID_level()
        Ui.Run(Sub()
                   Dim f = Aligned()
                   f.btnMisc.PerformClick()
                   ' The Misc panel opens with the IF trim step selected and sends *1700.
                   Assert.True(f.rbIF_Trim.Checked)
                   Assert.Equal("*1700", LastSent())
                   Rig.Enter(f.rtbIF_trim, "-5")
                   ' -5 + 128 = 123, which is 7B, and RadioData keeps the shifted 123 rather than
                   ' -5.
                   Assert.Equal("*717B", LastSent())
                   Assert.Equal(123, RadioData.FeaturesAndOptions.IFTrim)
                   f.rbCWID_Lvl.Checked = True
                   Rig.Enter(f.rtbMorseCodeTrim, "50")
                   ' The CW ID level has no offset: 50 is 32.
                   Assert.Equal("*1832", LastSent())
                   ' Each click flips the amplitude setting, so two clicks send *7901 and then
                   ' *7900.
                   f.btnSettingCWIDAmplitude1.PerformClick()
                   Assert.Equal("*7901", LastSent())
                   f.btnSettingCWIDAmplitude1.PerformClick()
                   Assert.Equal("*7900", LastSent())
               End Sub)
    End Sub

    <Fact>
    Public Sub Mode_buttons_and_leaving_the_tab_restore_the_repeater()
        Ui.Run(Sub()
                   Dim f = Aligned()
                   Rig.Raise("btnAlignmentMode_Click", f.btnAlignmentMode, EventArgs.Empty)
                   Assert.Equal("*9806", LastSent())
                   ' Repeater mode returns the form to tab 0 and leaves *1700 and then *980B as
                   ' the last two commands.
                   f.btnRepeaterMode.PerformClick()
                   Assert.Equal(0, f.tcMain.SelectedIndex)
                   Assert.EndsWith("*1700" & vbLf & "*980B" & vbLf, Rig.Received())
                   alignwarn = True
                   ' Answering Cancel to the warning must leave the form on tab 0.
                   Ui.Answers.Enqueue(DialogResult.Cancel)
                   f.tcMain.SelectedIndex = 1
                   Assert.Equal(0, f.tcMain.SelectedIndex)
                   ' With the menus disabled as if there were no link, selecting the tab is
                   ' refused with a message; menus are enabled again before asserting so the form
                   ' is left usable.
                   f.DisableMenusNoComm()
                   f.tcMain.SelectedIndex = 1
                   f.EnableMenus_wComm()
                   Assert.Equal(0, f.tcMain.SelectedIndex)
                   Assert.Contains("Alignment is not available", Ui.Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Public Sub Tune_help_explains_the_selected_step()
        Ui.Run(Sub()
                   Dim f = Aligned()
                   ' The help shown depends on the selected step: the default frequency step has
                   ' no picture, while the Misc step shows PictureBox1.
                   f.btnTuneHelp.PerformClick()
                   Dim help = QUARORIO.My.MyProject.Forms.frmHelp
                   Assert.True(help.Visible)
                   Assert.Contains("Adjusting the TX frequency alignment", help.rtbFactoryAlignHelp.Text)
                   Assert.False(help.PictureBox1.Visible)
                   f.btnMisc.PerformClick()
                   f.btnTuneHelp.PerformClick()
                   Assert.Contains("Adjusting the 2nd LO frequency trim", help.rtbFactoryAlignHelp.Text)
                   Assert.True(help.PictureBox1.Visible)
                   ' frmHelp is the shared My.Forms instance, so it is closed here rather than
                   ' left open.
                   help.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Recall_restores_the_factory_copy_or_says_there_is_none()
        Rig.Plug(RadioDataTests.Image())
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   Ui.Messages.Clear()
                   Ui.Answers.Enqueue(DialogResult.OK)
                   ' The plugged image holds no factory copy yet, so recalling first reports that
                   ' the defaults are corrupt.
                   Rig.Raise("btnRecallAux_Click", f.btnRecallAux, EventArgs.Empty)
                   Assert.Contains("Factory defaults are corrupt", Ui.Messages.Last())
                   ' Saving to Aux stores the current value, 450, as the factory copy before the
                   ' field is changed to 455.
                   Rig.Raise("btnSave2Aux_Click_1", f.btnSave2Aux, EventArgs.Empty)
                   Rig.Enter(f.rtbAFreqLow, "455")
               End Sub)
        ' The state file is read outside Ui.Run, once the form's work has finished; three ASCII
        ' bytes at s8aAutoLo hold the low frequency.
        Assert.Equal("455", Text.Encoding.ASCII.GetString(Rig.StateFile("image"), s8aAutoLo, 3))
        Ui.Run(Sub()
                   Ui.Answers.Enqueue(DialogResult.OK)
                   Rig.Raise("btnRecallAux_Click", Rig.Form.btnRecallAux, EventArgs.Empty)
                   Assert.Contains("Recall complete.", Ui.Messages.Last())
               End Sub)
        ' Recall put back the 450 saved earlier, overwriting the 455.
        Assert.Equal("450", Text.Encoding.ASCII.GetString(Rig.StateFile("image"), s8aAutoLo, 3))
    End Sub

    <Fact>
    Public Sub Usage_reads_the_repeater_counters()
        ' Plug is called with no image here, unlike the alignment tests.
        Rig.Plug()
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   RepeaterTests.Read(f)
                   f.tcMain.SelectedTab = f.tpRadioUsg
                   Assert.Equal("0", f.lblNumofPTTs.Text)
                   f.btnTransmit.PerformClick()
                   ' Transmitting for 1.5 s gives a total TX time of 1 or 2 seconds depending on
                   ' rounding and timing, hence the [12] in the pattern.
                   Threading.Thread.Sleep(1500)
                   f.btnReceive.PerformClick()
                   f.btnRadioUsage.PerformClick()
                   Assert.Equal("1", f.lblNumofPTTs.Text)
                   Assert.Equal("1", f.lblTimesTurnOn.Text)
                   Assert.Matches("^0 days, 0 hours, 0 mins, [12] secs$", f.lblTotal_TX_Time.Text)
                   Assert.Equal("30", f.lblTempon1.Text)
                   Assert.Equal("25", f.lblTempoff1.Text)
                   Assert.NotEqual("0", f.lblTxon1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Clear_events_zeroes_the_event_words()
        Rig.Plug()
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   RepeaterTests.Read(f)
                   f.tcMain.SelectedTab = f.tpRadioUsg
                   Assert.Equal("30", f.lblTempon1.Text)
                   f.btnClearEvent.PerformClick()
                   f.btnRadioUsage.PerformClick()
                   Assert.Equal("0", f.lblTempon1.Text)
                   Assert.Equal("0", f.lblTempoff1.Text)
                   Assert.Equal("1", f.lblTimesTurnOn.Text)
               End Sub)
        ' Clearing the events sends twelve *0100 commands, one for each of the twelve words from 9
        ' to 20.
        Assert.Equal(12, Rig.Received().Split(ChrW(10)).Count(Function(l) l.StartsWith("*0100")))
        Dim usage = Rig.StateFile("usage")
        ' Each word is four bytes in the usage state file, so word 9 starts at byte 36 and word 20
        ' ends at byte 83.
        For word = 9 To 20
            Assert.Equal(0UI, BitConverter.ToUInt32(usage, word * 4))
        Next
    End Sub

    <Fact>
    Public Sub Send_Morse_code_ID()
        Rig.Plug()
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   RepeaterTests.Read(f)
                   f.tcMain.SelectedIndex = 0
                   f.btnSendMorseCode.PerformClick()
                   ' Send Morse code ID sends *78.
                   Assert.Equal("*78", LastSent())
                   Ui.Messages.Clear()
                   ' Without a link the button must only warn; menus are enabled again before the
                   ' assert.
                   f.DisableMenusNoComm()
                   f.btnSendMorseCode.PerformClick()
                   f.EnableMenus_wComm()
                   Assert.Contains("Repeater is not ""Connected"".", Ui.Messages.Single())
               End Sub)
    End Sub

    <Fact>
    Public Sub Record_and_play_the_low_voltage_message()
        Rig.Plug()
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   RepeaterTests.Read(f)
                   f.tcMain.SelectedIndex = 0
                   ' The lambda receives the record/play dialog as d; clicking Record in it is
                   ' expected to send *6001.
                   Ui.OnDialog = Sub(d) CType(d, diaRecPlayMsgs).btnRecordVoice.PerformClick()
                   f.cmdRecordVoiceMsg.PerformClick()
                   Assert.Equal("*6001", LastSent())
                   ' Cancelling the same dialog instead is expected to send *6000.
                   Ui.OnDialog = Sub(d) CType(d, diaRecPlayMsgs).Cancel_Button.PerformClick()
                   f.cmdRecordVoiceMsg.PerformClick()
                   Assert.Equal("*6000", LastSent())
                   ' Cancel while recording ends the wait; else a ping's answer ends it seconds later.
                   Dim pinged = False
                   Ui.OnDialog = Sub(d)
                                     ' After 300 ms this timer presses Cancel while Record is
                                     ' still waiting.
                                     Dim cancel As New System.Windows.Forms.Timer With {.Interval = 300, .Enabled = True}
                                     ' This timer is a fallback that answers after 8 s by writing
                                     ' "?" to the port; if it fires, the Cancel did not end the
                                     ' wait.
                                     Dim ping As New System.Windows.Forms.Timer With {.Interval = 8000, .Enabled = True}
                                     AddHandler cancel.Tick, Sub()
                                                                 cancel.Stop()
                                                                 CType(d, diaRecPlayMsgs).Cancel_Button.PerformClick()
                                                             End Sub
                                     AddHandler ping.Tick, Sub()
                                                               ping.Stop()
                                                               pinged = True
                                                               f.SerialPort1.Write("?")
                                                           End Sub
                                     ' This click does not return until the wait ends, and only
                                     ' then is the ping timer disposed so that it can no longer
                                     ' fire.
                                     CType(d, diaRecPlayMsgs).btnRecordVoice.PerformClick()
                                     ping.Dispose()
                                 End Sub
                   f.cmdRecordVoiceMsg.PerformClick()
                   Assert.Equal("*6000", LastSent())
                   ' pinged staying False shows that the Cancel, not the ping, ended the
                   ' recording.
                   Assert.False(pinged)
                   f.cmdPlayVoiceMsg.PerformClick()
                   ' Playing the message is expected to send *6101.
                   Assert.Equal("*6101", LastSent())
               End Sub)
    End Sub
End Class
