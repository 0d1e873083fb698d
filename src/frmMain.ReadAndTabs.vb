' Reads a repeater's settings over the serial link into RadioData and shows them on the main
' form's tabs; it also handles tab changes and the shared entry handlers for the form's rich text
' boxes. ReadRadio opens the port if needed and identifies the model with ListenForModel. It then
' parses inbuf into RadioData and queries the active protocol mode, and only after that calls
' LoadMainFormData to copy RadioData into text boxes, trackbars and summary labels.
' LoadingFormData is raised at the start of a read and cleared on every exit path, and on success
' LoadMainFormData clears it. The Deselecting and Selecting handlers run the setup and cleanup for
' leaving and entering the alignment tab.
Partial Friend Class frmMain
    Inherits Form

    ''' <summary>
    ''' Assumes RadioData has already been filled, normally by InBuftoRadioData in ReadRadio. Each
    ''' rich text box gets SelectionAlignment after its Text because assigning Text replaces the
    ''' content, so centring is applied to the new paragraph.
    ''' </summary>
    Private Sub LoadMainFormData()
        Globals.LoadingFormData = True
        'Set form defaults.
        '**********************************************************************************************************
        'Load the relevant tooltips.
        LoadToolTips()
        '**********************************************************************************************************
        chkVoiceMsgs.Checked = RadioData.FeaturesAndOptions.LowVoltMsg
        ' The handler is called directly because setting Checked to the value it already has
        ' raises no CheckedChanged, so its dependent controls would otherwise not be updated.
        chkVoiceMsgs_CheckedChanged(chkVoiceMsgs, New System.EventArgs)


        rtbTXTimeOutTimer.Text = RadioData.FeaturesAndOptions.TX_Timout.ToString()
        rtbTXTimeOutTimer.SelectionAlignment = HorizontalAlignment.Center
        rtbIDTXInterval.Text = RadioData.FeaturesAndOptions.ID_TX_Interval.ToString()
        rtbIDTXInterval.SelectionAlignment = HorizontalAlignment.Center

        rtbMorseCodeID.Text = RadioData.FeaturesAndOptions.MorseCodeID
        rtbMorseCodeID.SelectionAlignment = HorizontalAlignment.Center

        rtbFREQLOWLIM.Text = RadioData.ReadOnlys.FREQLOWLIM.ToString
        rtbFREQLOWLIM.SelectionAlignment = HorizontalAlignment.Center
        rtbFREQHILIM.Text = RadioData.ReadOnlys.FREQHILIM.ToString
        rtbFREQHILIM.SelectionAlignment = HorizontalAlignment.Center

        rtbAFreqHigh.Text = RadioData.ReadOnlys.RADFRQH.ToString
        rtbAFreqHigh.SelectionAlignment = HorizontalAlignment.Center
        ' Assigned without ToString, so the value reaches Text through VB's implicit conversion.
        rtbAFreqLow.Text = RadioData.ReadOnlys.RADFRQL
        rtbAFreqLow.SelectionAlignment = HorizontalAlignment.Center

        rtbPowerLevelInc.Text = RadioData.FeaturesAndOptions.TX_Power_Increment.ToString()
        rtbPowerLevelInc.SelectionAlignment = HorizontalAlignment.Center

        '**********************************************************************************************************
        'Transmitter Data Tab
        '******************************************************************************************************
        'Auto Deviation High
        rtbADEVH1.Text = RadioData.FreqInfo.AutoDevHigh.ToString
        rtbADEVH1.SelectionAlignment = HorizontalAlignment.Center
        ' Setting Value outside the control's Minimum..Maximum raises ArgumentOutOfRangeException,
        ' so the stored value must lie within the range set on the control; the same holds for
        ' every trackbar assignment below.
        hsADEVH1.Value = RadioData.FreqInfo.AutoDevHigh    'trackbar
        ' The summary label copies the box text rather than the raw field, so both show the same
        ' string.
        lblSUM_AutoDevHigh.Text = rtbADEVH1.Text         'helpfromfrequenciestab
        '**********************************************************************************************************
        'Auto Balance High
        rtbABALH.Text = RadioData.FreqInfo.AutoBalHigh.ToString
        rtbABALH.SelectionAlignment = HorizontalAlignment.Center
        hsABALH.Value = RadioData.FreqInfo.AutoBalHigh
        lblSUM_AutoBalHigh.Text = rtbABALH.Text
        '*********************************************************************************************************
        'AUTO DEV LOW
        rtbADEVL1.Text = RadioData.FreqInfo.AutoDevLow.ToString
        rtbADEVL1.SelectionAlignment = HorizontalAlignment.Center
        hsADEVL1.Value = RadioData.FreqInfo.AutoDevLow
        lblSUM_Autodevlow.Text = rtbADEVL1.Text
        '*********************************************************************************************************
        'AUTO BAL LOW
        rtbABALL1.Text = RadioData.FreqInfo.AutoBalLow.ToString
        rtbABALL1.SelectionAlignment = HorizontalAlignment.Center
        hsABALL1.Value = RadioData.FreqInfo.AutoBalLow
        lblSUM_AutoBalLow.Text = rtbABALL1.Text


        ' The sub-band box starts cleared and disabled; only the unrecognised-letter branch below
        ' fills and enables it.
        rtbSubBand.Enabled = False
        rtbSubBand.Text = ""

        '***************************************************************************************************************************
        'Properly load the model option back in.
        If EEModelNum(1) = "O" Then           'American 
            ' Each of the letters O, G, A, B and M checks its own radio button; any other
            ' character checks rbSBOther and is shown, editable, in rtbSubBand.
            rbSB_0.Checked = True
        ElseIf EEModelNum(1) = "G" Then    'Worldwide 
            rbSB_G.Checked = True
        ElseIf EEModelNum(1) = "A" Then    'EU 
            rbSB_A.Checked = True
        ElseIf EEModelNum(1) = "B" Then     'UK  
            rbSB_B.Checked = True
        ElseIf EEModelNum(1) = "M" Then     '  DMR
            rbSB_M.Checked = True
        Else
            rbSBOther.Checked = True
            rtbSubBand.Text = EEModelNum(1)
            rtbSubBand.Enabled = True
            lbl_SubBand.Visible = True

        End If
        ' Shows the character code in hex for every case, e.g. "G" gives Asc 71, shown as "47";
        ' the label is only made visible in the unrecognised branch.
        lbl_SubBand.Text = Hex(Asc(EEModelNum(1)))

        rtbSerNumb.Text = RadioData.ProductID.RadioSerialNum.ToString
        rtbSerNumb.SelectionAlignment = HorizontalAlignment.Center

        ' The label's AccessibleDescription acts as the fixed prefix text, with the serial number
        ' appended.
        lbllSerialNumber.Text = lbllSerialNumber.AccessibleDescription & RadioData.ProductID.RadioSerialNum
        lblSUM_SerialNumber.Text = RadioData.ProductID.RadioSerialNum
        rtbCustID.Text = RadioData.ProductID.CustomerIDNum
        Dim YrStr, WkStr As String
        ' Week numbers count from Monday, and week 1 is the first week holding at least four days
        ' of the new year. Format "0#" pads to two digits, so week 7 shows "07" and week 23 shows
        ' "23".
        Dim YrInt, WkInt As Integer
        'Get this weeks week#
        WkInt = DatePart(DateInterval.WeekOfYear, System.DateTime.Today, Microsoft.VisualBasic.FirstDayOfWeek.Monday, _
            Microsoft.VisualBasic.FirstWeekOfYear.FirstFourDays)
        YrInt = DatePart(DateInterval.Year, DateTime.Today, Microsoft.VisualBasic.FirstDayOfWeek.Monday, _
            Microsoft.VisualBasic.FirstWeekOfYear.FirstFourDays)
        YrStr = YrInt.ToString
        WkStr = Format(WkInt, "0#")   'Insert leading zeros for weeks less than 10
        rtbYear.Text = YrStr
        rtbWeek.Text = WkStr

        '**********************************************************************************************************
        'Null out the rxcarrier detects on the FREQUENCY TAB pannel if we do not support them.
        If CarrierdetectEn = True Then
            ' Carrier-detect fields are filled only when CarrierdetectEn is True; otherwise these
            ' controls keep their previous contents.
            btCD_CAL_LOW.Text = RadioData.FreqInfo.RxCDoff.ToString & " dbm"
            rtbRxCDoff.Text = RadioData.FreqInfo.RxCDoff.ToString
            rtbRxCDoff.SelectionAlignment = HorizontalAlignment.Center
            btCD_CAL_HI.Text = RadioData.FreqInfo.RxCDon.ToString & " dbm"
            rtbRxCDon.Text = RadioData.FreqInfo.RxCDon.ToString
            rtbRxCDon.SelectionAlignment = HorizontalAlignment.Center
            lblHiCal.Text = RadioData.FreqInfo.CdhighAdcCounts.ToString
        End If

        rtbTXFreqTrim.Text = RadioData.FreqInfo.TxTrim.ToString
        rtbTXFreqTrim.SelectionAlignment = HorizontalAlignment.Center
        hsTXFreq1.Value = RadioData.FreqInfo.TxTrim    'trackbar
        lblSUM_TXTrim.Text = rtbTXFreqTrim.Text     'helpfromfrequenciestab
        lblSUM_TxCplus.Text = RadioData.FreqInfo.TxCplus
        lblSUM_TxCminus.Text = RadioData.FreqInfo.TxCminus

        '**********************************************************************************************************
        'Receiver Data

        rtbRXFreqTrim.Text = RadioData.FreqInfo.RxTrim
        rtbRXFreqTrim.SelectionAlignment = HorizontalAlignment.Center
        hsRXFreq1.Value = RadioData.FreqInfo.RxTrim    'trackbar
        lblSUM_Rxtrim.Text = rtbRXFreqTrim.Text     'helpfromfrequenciestab

        lblSUM_RxCplus.Text = RadioData.FreqInfo.RxCplus
        lblSUM_RxCminus.Text = RadioData.FreqInfo.RxCminus

        ' IFTrim is stored offset by 128 and shown signed: a stored 130 displays 2, 128 displays 0
        ' and 100 displays -28.
        rtbIF_trim.Text = RadioData.FeaturesAndOptions.IFTrim - 128
        rtbIF_trim.SelectionAlignment = HorizontalAlignment.Center
        hsIFtrim.Value = RadioData.FeaturesAndOptions.IFTrim - 128
        lblSUM_IFtrim.Text = RadioData.FeaturesAndOptions.IFTrim - 128

        ' Takes the first three and last six characters of the stored frequency string, so a
        ' nine-digit value such as "451125000" becomes "451.125000"; the split assumes exactly
        ' nine digits.
        rtbTxFreq.Text = Strings.Left(RadioData.FreqInfo.TXFreq, 3) & "." & Strings.Right(RadioData.FreqInfo.TXFreq, 6)

        rtbTxFreq.SelectionAlignment = HorizontalAlignment.Center
        lblTXFrequency.Text = lblTXFrequency.AccessibleDescription & rtbTxFreq.Text & " MHz"

        rtbRxFreq.Text = Strings.Left(RadioData.FreqInfo.RXFreq, 3) & "." & Strings.Right(RadioData.FreqInfo.RXFreq, 6)
        rtbRxFreq.SelectionAlignment = HorizontalAlignment.Center
        ' The label shows the receive frequency minus 43.65 MHz, e.g. 456.125 gives 412.475; CDbl
        ' parses the text just built above.
        lblRXFreqTrim.Text = lblRXFreqTrim.AccessibleDescription & (CDbl(rtbRxFreq.Text) - 43.65).ToString & " MHz"

        '***********************************************************************************************************
        'DEV Data
        'rtbMODBAL - Modulator Balance
        rtbMODBAL.Text = RadioData.FreqInfo.Ch0Bal Mod 256        'Modulator Balance  'DEV Data -> EDGE GROUP

        rtbMODBAL.SelectionAlignment = HorizontalAlignment.Center
        lblSumCustomBal.Text = rtbMODBAL.Text                 'helpfromfrequenciestab
        ' Mod 256 keeps only the low byte of the channel value, e.g. 300 shows 44 and 256 shows 0;
        ' text, summary label and trackbar all use the reduced value.
        hsCustBal.Value = RadioData.FreqInfo.Ch0Bal Mod 256   'trackbar

        'rtbDev
        rtbDev.Text = RadioData.FreqInfo.Ch0Dev Mod 256           'Deviation   'DEV Data -> EDGE GROUP
        rtbDev.SelectionAlignment = HorizontalAlignment.Center
        lblSumCustomDev.Text = rtbDev.Text                    'helpfromfrequenciestab
        hsCustDev.Value = RadioData.FreqInfo.Ch0Dev Mod 256 'trackbar

        'TX VCC support
        rtbPwrTblPot.Text = RadioData.FeaturesAndOptions.TX_Power.ToString()
        rtbPwrTblPot.SelectionAlignment = HorizontalAlignment.Center
        hsPwrTblPot.Value = RadioData.FeaturesAndOptions.TX_Power

        lblSUM_TxPower.Text = rtbPwrTblPot.Text  'helpfromalignmentdata tab


        rtbLowPwrTblPot.Text = RadioData.FeaturesAndOptions.Low_TX_Power.ToString()
        rtbLowPwrTblPot.SelectionAlignment = HorizontalAlignment.Center
        hsLowPwrTblPot.Value = RadioData.FeaturesAndOptions.Low_TX_Power

        lblSUM_LowTxPower.Text = rtbLowPwrTblPot.Text 'helpfromalignmentdata tab

        ' Gated on CarrierdetectEn like the frequency-tab fields, so without it these two boxes
        ' keep their earlier text.
        If CarrierdetectEn = True Then
            rtbSQoff.Text = RadioData.FreqInfo.Ch0CarrierDetectOn.ToString()
            rtbSQoff.SelectionAlignment = HorizontalAlignment.Center

            rtbSQon.Text = RadioData.FreqInfo.Ch0CarrierDetectOff.ToString()
            rtbSQon.SelectionAlignment = HorizontalAlignment.Center
        End If


        '*************************************************************************************************************************
        'New features page
        rtbCallHangTime.Text = RadioData.DMRPrefs.CallHangTime.ToString
        rtbCallHangTime.SelectionAlignment = HorizontalAlignment.Center
        rtbRepeaterHangTime.Text = RadioData.DMRPrefs.RepeaterHangTime.ToString
        rtbRepeaterHangTime.SelectionAlignment = HorizontalAlignment.Center

        'rtbGenUnitID                       'General Unit ID
        rtbGenUnitID.Text = RadioData.DMRPrefs.SUID.ToString 'DMR Data -> EDGE GROUP
        rtbGenUnitID.SelectionAlignment = HorizontalAlignment.Center

        'rtbDMR_DestID
        If RadioData.DMRPrefs.DestID = Nothing Then
            rtbDMR_DestID.Text = ""
        Else
            rtbDMR_DestID.Text = RadioData.DMRPrefs.DestID.ToString
            rtbDMR_DestID.SelectionAlignment = HorizontalAlignment.Center
        End If
        ' The box is enabled unconditionally here; only the group case with DestID 16777215
        ' disables it again.
        rtbDMR_DestID.Enabled = True


        ' CallType 0 with DestID 16777215 (the largest 24-bit value) selects index 0 and locks the
        ' ID box. CallType 0 with any other ID selects index 1, and any nonzero CallType selects
        ' index 2.
        If RadioData.DMRPrefs.CallType = 0 Then 'Group Call

            If RadioData.DMRPrefs.DestID = 16777215 Then
                cmbDMR_CallType.SelectedIndex = 0
                rtbDMR_DestID.Enabled = False
            Else
                cmbDMR_CallType.SelectedIndex = 1
            End If

        Else                             'Select Call
            cmbDMR_CallType.SelectedIndex = 2
        End If


        ' Values 0 to 16 pass straight through as the combo index; larger ones are reset to 0 in
        ' RadioData itself, not only on screen.
        If RadioData.DMRPrefs.ColorCode > 16 Then 'Problem with the Color Code index
            RadioData.DMRPrefs.ColorCode = 0     'Set the index to default 0
            MsgBox("Color code is out of range. It will be set to " & Chr(34) & "0" & Chr(34) & ".", MsgBoxStyle.OkOnly, "Color code error.")
        End If
        cmb_ColorCode.SelectedIndex = CInt(RadioData.DMRPrefs.ColorCode)

        ' The alignment controls are reset to the same default buttons that tcMain_Deselecting
        ' restores when the alignment tab is left.
        rbAutoBalU1.Checked = True
        gbABALH1.Enabled = True
        SetFactoryAlignmentHelpRTB(rbAutoBalU1)
        rbczero1.Checked = True

        ' Fixed texts, not values read from the repeater.
        lblSUM_FCCID.Text = " AIERIT44-465"
        lblICID.Text = " 1084A-RIT44465"

        Dim FirmwareDate As Double
        Dim FirmwareDateString As String
        Dim TempD As Integer
        Dim FirmwareMonth, FirmwareDay As String
        ' EEDLFW is unpacked as year = value \ 1000000, month = remainder \ 10000 and day = what
        ' is left. The label shows year/month/day with no zero padding.
        FirmwareDate = Int(RadioData.Hidden.EEDLFW / 1000000)   'year
        FirmwareDateString = CStr(FirmwareDate)
        TempD = RadioData.Hidden.EEDLFW - CDbl(FirmwareDateString) * 1000000
        FirmwareMonth = CStr(Int(TempD / 10000))
        FirmwareDay = CStr(TempD - CDbl(FirmwareMonth) * 10000)
        lblSUM_DateLastProgrammed.Text = FirmwareDateString & "/" & FirmwareMonth & "/" & FirmwareDay

        lblSUM_Model.Text = ModelName

        ' Prefixes "20" to the stored year number and appends the stored week.
        lblSUM_DOM.Text = " 20" & CStr(RadioData.ReadOnlys.EEDOMYR) & " week " & CStr(RadioData.ReadOnlys.EEDOMWK)
        lblSUM_FirmwareVersion.Text = RadioData.ProductID.FirmwareVersion

        ' A version string with no "." is replaced with "0.0" in RadioData before CSng, so FWRev
        ' becomes 0; the summary label above still shows the original string.
        If InStr(RadioData.ProductID.FirmwareVersion, ".") = 0 Then
            RadioData.ProductID.FirmwareVersion = "0.0"
        End If

        FWRev = CSng(RadioData.ProductID.FirmwareVersion)

        LoadingFormData = False
    End Sub
    ''' <summary>
    ''' Runs for both the button and the menu entry. Each failure exits after restoring the cursor
    ''' and status bar and clearing reading and LoadingFormData; form data and menus change only on
    ''' a full read.
    ''' </summary>
    Private Sub ReadRadio()
        Dim TempS As String = ""
        Dim i As Double
        Dim val As Byte
        Dim FirmwareRev As Single

        reading = True
        LoadingFormData = True

        ' The serial port is configured lazily, only when it is not already open.
        If SerialPort1.IsOpen = False Then
            SetSerialPort()
        End If
        ' Changing SelectedIndex raises the tab control's Deselecting and Selecting events.
        ' Leaving the alignment tab this way therefore runs tcMain_Deselecting's cleanup and
        ' commands before the read starts.
        If tcMain.SelectedTab.Name = "tpAutoAlignment" Then
            tcMain.SelectedIndex = 0    'Set back to first tab. 
        End If

        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()

        UpdateMessageStatusBarText("User Configuration", "Reading Repeater")
        FrameStatus.Visible = True
        FrameStatus.BringToFront()
        SetStatusBar()

        '******************************************************************************************************************
        flpMain.Visible = True
        ' ListenForModel reports success and returns the model byte, model string, firmware
        ' revision and MemMapID through its arguments; all of them are used below.
        If Not ListenForModel(val, TempS, FirmwareRev, MemMapID) Then
            flpMain.Visible = False
            Beep()
            ' The not-detected message is skipped while InBoot is True, but the read still ends
            ' here. The re-flash that set InBoot is over by now, so later upgrades enter boot mode.
            If InBoot = False Then

                MsgBox("Repeater is not detected! Try cycling the power of the repeater.", MsgBoxStyle.Critical, "Repeater not Detected!")
            End If
            InBoot = False

            Me.BringToFront()
            ResetStatusBar()
            Me.Cursor = Cursors.Default
            reading = False
            LoadingFormData = False
            Exit Sub
        End If

        'Add delay for reading radio settings for slower computers!
        For i = 0 To 999999
            ' A busy wait of one million DoEvents calls, so its length depends on machine speed,
            ' and queued window messages, including user clicks, are processed during it.
            Application.DoEvents()
        Next i

        ' This model string is refused with a pointer to a different programmer, and nothing is
        ' stored from the identification.
        If TempS = "PRINERIO-465NX" Then

            Beep()
            MsgBox("Repeater Model is an PRINERIO-465NX model. Use the PRINERIO-PCPS programmer.", MsgBoxStyle.Critical, "Wrong Programmer!")
            Me.BringToFront()
            ResetStatusBar()
            ResetStatusBar()
            Me.Cursor = Cursors.Default
            reading = False
            LoadingFormData = False
            Exit Sub
        End If
        ' "Unrecognized" is the model string reported for a model this program does not know.
        If TempS = "Unrecognized" Then
            Beep()
            MsgBox("Repeater Model is not recognized!  Update Programmer!", MsgBoxStyle.Critical, "New Model!")
            Me.BringToFront()
            ResetStatusBar()
            ResetStatusBar()
            Me.Cursor = Cursors.Default
            reading = False
            LoadingFormData = False
            Exit Sub
        End If

        ' The identification results are stored only after both refusal checks have passed.
        RadioType = val
        RadioData.ReadOnlys.RMODEL = val
        ModelName = TempS
        FWRev = FirmwareRev

        ' A parse failure aborts before any form control is touched, so the form keeps its
        ' previous data.
        If Not InBuftoRadioData(RadioData, inbuf) Then

            Beep()
            MsgBox("Unable to read info from repeater", MsgBoxStyle.Critical)
            Me.BringToFront()
            ResetStatusBar()
            ResetStatusBar()
            Me.Cursor = Cursors.Default
            reading = False
            LoadingFormData = False
            Exit Sub

        End If

        'Get the Function Switch Mode, then do block.
        TempS = cmd_Get_Active_Protocol

        ' The reply's two characters at position 7 are read as hex, e.g. "0B" gives 11 and checks
        ' rbDMR. FirmwareRev is reused here to hold the protocol number, after the real revision
        ' was copied to FWRev; codes other than 2, 4, 5, 6 and 11 change no button.
        SendCommandToRadio(TempS, 10, Echo, 5000)
        TempS = Mid(Echo, 7, 2)
        FirmwareRev = hex2numDbl(TempS)

        If FirmwareRev = 5 Then
            rbSINE_GEN.Checked = True
        ElseIf FirmwareRev = 2 Then
            rb300HzModSetup.Checked = True
        ElseIf FirmwareRev = 4 Then
            rbDMR1031HzMode.Checked = True
        ElseIf FirmwareRev = 6 Then
            rbTXCarrierMode.Checked = True
        ElseIf FirmwareRev = 11 Then
            rbDMR.Checked = True
        End If
        Sleep(500)
        Call getRadioUsage()

        UpdateMessageStatusBarText("Load Data", "")
        Flashing_Firmware.ResetStatusBar1()


        ' Must run after InBuftoRadioData and the protocol query, since it reads RadioData and
        ' ends by clearing LoadingFormData.
        LoadMainFormData()

        NormalizeAlignmentButtons()
        Sleep(100)
        'Enable Bargraph
        TempS = "*1700"
        SendCommandToRadio(TempS, 12, Echo, 5000)


        ' These menu items are enabled only after a full read; every early exit leaves them in
        ' their previous state.
        btnSaveAlignment.Enabled = True

        tsmProgram_Repeater.Enabled = True
        tsmUpgradeFirmware.Enabled = True
        tsmSaveFile.Enabled = True
        tsmPageSetup.Enabled = True
        tsmPrint.Enabled = True
        tsmPrintPreview.Enabled = True

        ' Uses the same two calls as Tab_Changes to put the alignment controls back into their
        ' initial state when the alignment tab is still selected.
        If tcMain.SelectedTab.Name = "tpAutoAlignment" Then ' restart alignment if it is being run.
            btnFrequency_Click(btnFrequency, New System.EventArgs)  'Initialize pcps and menu settings!
            rbFactoryFreq_CheckedChanged(rbczero1, New System.EventArgs)

        End If

        tcMain.Visible = True
        Me.Refresh()
        reading = False

        Me.Cursor = Cursors.Default
        ResetStatusBar()


    End Sub


    ''' <summary>
    ''' Button entry point; identical to the menu handler below.
    ''' </summary>
    Private Sub btnReadRadio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadRadio.Click
        ReadRadio()
    End Sub
    Private Sub Read_Radio_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tsmRead_Repeater.Click
        'Main Program Menu 
        ReadRadio()

    End Sub

    ''' <summary>
    ''' Form values are committed to the data before previewing, and a failed commit blocks the
    ''' preview.
    ''' </summary>
    Private Sub PrintPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmPrintPreview.Click

        If Not CommitMainData() Then
            MsgBox("Error saving data from this form...", MsgBoxStyle.OkOnly, "Form System Error")
        Else
            Print_Preview(sender, e)
        End If

    End Sub

    Private Sub PageSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmPageSetup.Click
        Dim IntReturn As DialogResult
        ' Fresh PageSettings and PrinterSettings are assigned on every open, so the dialog always
        ' starts from defaults rather than from the last choice.
        PageSetupDialog1.PageSettings = New System.Drawing.Printing.PageSettings
        PageSetupDialog1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
        PageSetupDialog1.ShowNetwork = False
        IntReturn = PageSetupDialog1.ShowDialog()
    End Sub
    ''' <summary>
    ''' Raised while the alignment tab is still the SelectedTab. Initializing is held True while its
    ''' radio buttons are reset, then the frequency panel is shown and the bargraph and DMR protocol
    ''' commands are sent with pauses between them.
    ''' </summary>
    Private Sub tcMain_Deselecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tcMain.Deselecting

        If tcMain.SelectedTab.Name = "tpAutoAlignment" Then
            Initializing = True

            If frmHelp.Visible Then frmHelp.Hide()
            ' Only the first visible panel, in this order, is reset; pnlFreqAlign is shown
            ' afterwards in every case.
            If pnlFreqAlign.Visible Then
                rbczero1.Checked = True
            ElseIf pnlDevBalAlign.Visible Then
                rbAutoBalU1.Checked = True
                gbABALH1.Enabled = True
                SetFactoryAlignmentHelpRTB(rbAutoBalU1)
                pnlDevBalAlign.Visible = False
            ElseIf pnlMisc.Visible Then
                rbIF_Trim.Checked = True
                pnlMisc.Visible = False
            ElseIf pnlCD_Cal.Visible Then
                pnlCD_Cal.Visible = False

            End If
            pnlFreqAlign.Visible = True
            Initializing = False
            NormalizeAlignmentButtons()
            'for pcps enable bargraph when leaving alignment
            Dim TempS As String = "*1700"
            SendCommandToRadio(TempS, 12, Echo, 5000)
            Sleep(300)
            TempS = cmd_Set_protocol_mode & prot_11_DMR
            SendCommandToRadio(TempS, 12, Echo, 5000)
            Sleep(100)

        End If

    End Sub
    ''' <summary>
    ''' Here SelectedTab is treated as the tab being entered, and tcMainIndex as the tab to return
    ''' to when entry to the alignment tab is refused.
    ''' </summary>
    Private Sub Tab_Changes(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tcMain.Selecting

        Me.Cursor = Cursors.WaitCursor

        ' If Transmit is shown red, Receive is clicked first so the tab change does not leave that
        ' state active.
        If btnTransmit.BackColor = Color.Red Then
            btnReceive.PerformClick()
        End If

        ' Every alignment group box and Timer1 are disabled on each tab change; the alignment
        ' setup re-enables what it needs.
        gbADEVH1.Enabled = False
        gbABALH1.Enabled = False
        gbADEVL1.Enabled = False
        gbABALL1.Enabled = False
        gbCustomBal.Enabled = False
        Timer1.Enabled = False


        If tcMain.SelectedTab.Name = "tpFrequency" Then
            'Normailze Buttons
            NormalizeAlignmentButtons()

        End If

        If tcMain.SelectedTab.Name = "tpAutoAlignment" Then    'If lblconnected 
            ' The connection check compares the status label text exactly with "Connected".
            If lblComStatus.Text <> "Connected" Then
                MsgBox("Repeater is not " & Chr(34) & "Connected" & Chr(34) & ". Alignment is not available.", MsgBoxStyle.OkOnly, "No Repeater")
                tcMain.SelectedIndex = tcMainIndex

                Exit Sub
            ElseIf alignwarn Then
                Dim amsg As String
                amsg = "Warning! Changing the repeater parameters from the factory preset defaults may reduce the repeater's performance or render it inoperative." & Chr(13) & "DO NOT OPERATE THROUGH THE DUPLEXER"
                Dim astr As String
                ' The MsgBox result is held in a String and compared with 2, the value of
                ' MsgBoxResult.Cancel. OK clears alignwarn, so the warning is shown only until the
                ' flag is set again.
                astr = MsgBox(amsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, "Warning!")
                If astr = 2 Then
                    tcMain.SelectedIndex = tcMainIndex
                    Exit Sub
                Else
                    alignwarn = False
                End If
            End If

            ' Same initialisation that ReadRadio runs when a read finishes on the alignment tab.
            btnFrequency_Click(btnFrequency, New System.EventArgs)  'Initialize pcps and menu settings!
            rbFactoryFreq_CheckedChanged(rbczero1, New System.EventArgs)


        End If
        ' Recorded only when the change is allowed, so refused entries return to the last accepted
        ' tab.
        tcMainIndex = tcMain.SelectedIndex
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' One handler serves all these boxes, and sender is used late-bound, so MaxLength and Text are
    ''' resolved at run time. The single MyLength/OldValue pair is overwritten by whichever box was
    ''' entered last.
    ''' </summary>
    Private Sub rtb_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbCustID.Enter, rtbRxFreq.Enter, rtbTxFreq.Enter, rtbMorseCodeID.Enter, rtbTXTimeOutTimer.Enter, rtbIDTXInterval.Enter, rtbLowPwrTblPot.Enter, rtbRXFreqTrim.Enter, rtbTXFreqTrim.Enter, rtbPwrTblPot.Enter, rtbADEVH1.Enter, rtbADEVL1.Enter, rtbABALL1.Enter, rtbDev.Enter, rtbMODBAL.Enter, rtbSQon.Enter, rtbSQoff.Enter, rtbMorseCodeTrim.Enter, rtbIF_trim.Enter, rtbSerNumb.Enter, rtbSubBand.Enter, rtbABALH.Enter, rtbFREQLOWLIM.Enter, rtbFREQHILIM.Enter, rtbAFreqHigh.Enter, rtbAFreqLow.Enter, rtbRepeaterHangTime.Enter, rtbCallHangTime.Enter, rtbGenUnitID.Enter, rtbDMR_DestID.Enter
        'Store the earliest entry state of the control.
        'When the user leaves the control, set its value to either this,
        'or if the value is blank, set it to 0.

        MyLength = sender.MaxLength
        OldValue = sender.Text
    End Sub

    ''' <summary>
    ''' Enter caps MaxLength at the current text length, so no more characters fit, e.g. MaxLength 6
    ''' with 3 typed becomes 3. MyLength records the limit before each key, so the next key after
    ''' Enter stores the reduced value.
    ''' </summary>
    Private Sub rtb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtbCustID.KeyDown, rtbRxFreq.KeyDown, rtbTxFreq.KeyDown, rtbMorseCodeID.KeyDown, rtbTXTimeOutTimer.KeyDown, rtbIDTXInterval.KeyDown, rtbLowPwrTblPot.KeyDown, rtbRXFreqTrim.KeyDown, rtbTXFreqTrim.KeyDown, rtbPwrTblPot.KeyDown, rtbADEVH1.KeyDown, rtbADEVL1.KeyDown, rtbABALL1.KeyDown, rtbDev.KeyDown, rtbMODBAL.KeyDown, rtbSQon.KeyDown, rtbSQoff.KeyDown, rtbMorseCodeTrim.KeyDown, rtbIF_trim.KeyDown, rtbSerNumb.KeyDown, rtbSubBand.KeyDown, rtbABALH.KeyDown, rtbFREQLOWLIM.KeyDown, rtbFREQHILIM.KeyDown, rtbAFreqHigh.KeyDown, rtbAFreqLow.KeyDown, rtbRepeaterHangTime.KeyDown, rtbCallHangTime.KeyDown, rtbGenUnitID.KeyDown, rtbDMR_DestID.KeyDown

        'So multi-byte entry could work.
        MyLength = sender.MaxLength
        If e.KeyCode = Keys.Enter Then
            sender.MaxLength = sender.TextLength
        End If

    End Sub

End Class
