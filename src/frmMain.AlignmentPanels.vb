' Runs the repeater alignment screens: four buttons switch between the frequency,
' deviation/balance, CD calibration and misc panels, and scroll bars and text boxes push alignment
' values to the radio through Comm.SendCommandToRadio while copying them into RadioData. Each
' panel switch first stops transmitting when btnTransmit is red, then hides any other open panel
' after putting its radio buttons back to their default option. The panel is disabled rather than
' hidden when not Connected. OldValue is shared state holding the last accepted text of the box
' being edited, and rejected input is restored from it. SetAlignFreqDisp rewrites the frequency
' labels for whichever panel or option is active.
Option Explicit On

Imports System.Threading
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when Range.CompareMinMax accepts the box; then the text is normalised to a
    ''' whole number, becomes the new OldValue and is stored as the DMR repeater hang time.
    ''' Otherwise the box reverts to OldValue and False is returned.
    ''' </summary>
    Public Function check_rtbRepeaterHangTime(ByRef sender As Object) As Boolean
        check_rtbRepeaterHangTime = False
        If Range.CompareMinMax(sender) Then
            ' Val reads the leading number and the Integer conversion rounds it, so "5.7" becomes
            ' 6 and "12abc" becomes 12, which is then written back to the box.
            Dim TempVal As Integer = Val(sender.Text)
            sender.Text = TempVal.ToString
            OldValue = sender.text
            RadioData.DMRPrefs.RepeaterHangTime = TempVal
            check_rtbRepeaterHangTime = True
        Else
            sender.text = OldValue
        End If

        ' Runs after both branches: an empty box is refilled from OldValue, unless OldValue is
        ' itself empty.
        If ((sender.Text = "") And Not (OldValue = "")) Then sender.Text = OldValue
        sender.SelectionAlignment = HorizontalAlignment.Center
    End Function

    ''' <summary>
    ''' Sends the Morse code command only when Connected; otherwise the user gets a message and
    ''' nothing is sent.
    ''' </summary>
    Private Sub btnSendMorseCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendMorseCode.Click

        If Connected Then
            If Comm.SendCommandToRadio(cmd_Send_Morse_Code, 12, Echo, 5000) Then
            End If
        Else
            MsgBox("Repeater is not ""Connected"".", , "No Repeater")
        End If

    End Sub

    ''' <summary>
    ''' Key filter for a frequency box. TxOrRx of -1 takes the transmit path on Enter and any other
    ''' value the receive path. Backspace passes through, Enter validates and stores the entry, a
    ''' second "." is discarded, and any other key may auto-insert the decimal point before
    ''' non-digits are discarded.
    ''' </summary>
    Public Sub EnterFreq(ByRef e As System.Windows.Forms.KeyPressEventArgs, ByRef TxOrRx As Short, ByRef CurText As RichTextBox)
        Dim temp As String
        Dim TempVal As Double
        Dim cntr As Integer, NewCharPos As Short

        Dim str As String

        Select Case e.KeyChar
            Case Chr(Keys.Back)
            'let the system handle them
            Case Chr(Keys.Enter)

                temp = ""
                ' Dashes become zeros so a partly filled entry still reads as a number, for
                ' example "146.52--" becomes "146.5200".
                For cntr = 1 To Len(CurText.Text) Step 1
                    str = Mid$(CurText.Text, cntr, 1)
                    If str = "-" Then
                        temp = temp & "0"
                    Else
                        temp = temp & str
                    End If
                Next
                ' MHz to Hz, so 146.52 becomes 146520000; FREQLOWLIM and FREQHILIM are compared on
                ' this Hz scale, while the warning text quotes RADFRQL and RADFRQH in MHz.
                TempVal = Val(temp) * 1000000.0
                If (IsNumeric(temp) And ((TempVal >= RadioData.ReadOnlys.FREQLOWLIM) And (TempVal <= RadioData.ReadOnlys.FREQHILIM))) Then
                    ' Accepts only whole multiples of 3125 Hz: 450.000 gives 450000000, exactly
                    ' 144000 steps, while 450.001 leaves 1000 and is refused unless AnyFreq is
                    ' set.
                    If ((TempVal Mod 3125) = 0) Then
                        ' Formats the box's own text rather than the dash-replaced copy; Val stops
                        ' at the first dash, so "146.52--" becomes "146.520000".
                        CurText.Text = Format$(Val(CurText.Text), "###.000000")
                    Else
                        If AnyFreq = False Then
                            MsgBox("The frequency entered, " & CurText.Text & ", is not a valid frequency.", 48, "Invalid Frequency")
                            ' Exit Sub skips the OldValue update below, so the restored value
                            ' stays the last accepted one.
                            CurText.Text = OldValue
                            CurText.SelectionAlignment = HorizontalAlignment.Center
                            Exit Sub
                        Else
                            CurText.Text = Format$(Val(CurText.Text), "###.000000")
                        End If
                    End If

                    CurText.SelectionAlignment = HorizontalAlignment.Center
                    ' Transmit path: stores the frequency as an Hz string, then asks the radio for
                    ' that frequency's balance and deviation in turn, with a 50 ms pause between
                    ' the two commands.
                    If TxOrRx = -1 Then
                        RadioData.FreqInfo.TXFreq = (Val(CurText.Text) * 1000000.0).ToString
                        temp = (Val(CurText.Text) * 1000000.0).ToString
                        If Comm.SendCommandToRadio((cmd_Report_Tx_balance & temp), 28, Echo, 5000) Then
                        End If
                        ' Characters 25 and 26 of Echo are converted by hex2numDbl; the box and
                        ' scroll bar get the value Mod 256, so 300 would show as 44.
                        RadioData.FreqInfo.Ch0Bal = hex2numDbl(Mid(Echo, 25, 2))
                        rtbMODBAL.Text = (RadioData.FreqInfo.Ch0Bal Mod 256).ToString
                        rtbMODBAL.SelectionAlignment = HorizontalAlignment.Center
                        ' Only U- Section of rtbMODBAL is used in this screen !!!)
                        hsCustBal.Value = RadioData.FreqInfo.Ch0Bal Mod 256

                        Sleep(50)
                        ' Later steps run whatever this call returns, so Echo is read as it stands
                        ' afterwards.
                        If Comm.SendCommandToRadio((cmd_Report_Tx_deviation & temp), 28, Echo, 5000) Then
                        End If
                        RadioData.FreqInfo.Ch0Dev = hex2numDbl(Mid(Echo, 25, 2))
                        rtbDev.Text = (RadioData.FreqInfo.Ch0Dev Mod 256).ToString
                        rtbDev.SelectionAlignment = HorizontalAlignment.Center
                        ' Only U- Section of TXRX_Dev is used in this screen !!!
                        hsCustDev.Value = RadioData.FreqInfo.Ch0Dev Mod 256

                    Else
                        ' The receive frequency is kept as the formatted MHz text, unlike the
                        ' transmit frequency above, which is kept in Hz.
                        RadioData.FreqInfo.RXFreq = CurText.Text
                    End If
                    OldValue = CurText.Text
                Else
                    ' A zero, unreadable or out-of-range entry restores the last accepted frequency.
                    If (Val(temp) = 0) Then
                        CurText.ForeColor = Color.Red
                        MsgBox("Frequency entered is outside the radio's specified range of " & RadioData.ReadOnlys.RADFRQL & " to " & RadioData.ReadOnlys.RADFRQH & " MHz.", 48, "Warning!")
                        CurText.ForeColor = Color.Black
                        CurText.Text = OldValue
                    Else
                        ' A nonzero out-of-range entry warns only when the text differs from
                        ' OldValue; an unchanged entry is left without a message.
                        If Not (CurText.Text = OldValue) Then
                            CurText.ForeColor = Color.Red
                            MsgBox("Frequency entered is outside the radio's specified range of " & RadioData.ReadOnlys.RADFRQL & " to " & RadioData.ReadOnlys.RADFRQH & " MHz.", 48, "Warning!")
                            CurText.ForeColor = Color.Black
                            CurText.Text = OldValue
                        End If
                    End If
                End If
            Case Chr(46)          '.
                ' InStr returns the position of an existing point, and any nonzero position counts
                ' as True, so a second "." is discarded.
                If InStr(1, CurText.Text, ".", CompareMethod.Text) Then e.Handled = True
            Case Else
                NewCharPos = CurText.SelectionStart
                ' With three digits typed and no point, the point is inserted at the caret and the
                ' caret is moved past it: typing "5" into "146" gives "146." and then "146.5".
                If (NewCharPos = 3) And (InStr(1, CurText.Text, ".", CompareMethod.Text) = 0) Then
                    CurText.Text = Strings.Left(CurText.Text, NewCharPos) & "." & Strings.Right(CurText.Text, Len(CurText.Text) - NewCharPos)
                    NewCharPos = NewCharPos + 1
                    CurText.SelectionStart = NewCharPos
                    If CurText.SelectionLength Then
                        CurText.SelectionLength = CurText.SelectionLength - 1
                    End If
                End If
                ' Checked after the point insertion, so even a rejected non-digit typed at
                ' position 3 still inserts the point.
                If Not Char.IsDigit(e.KeyChar) Then
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Does nothing if the frequency panel is already open. Otherwise it closes the other panels
    ''' and, when connected, re-runs rbFactoryFreq_CheckedChanged for whichever factory option is
    ''' checked, so the radio is set up for it; if none is checked, nothing is sent.
    ''' </summary>
    Private Sub btnFrequency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFrequency.Click
        If pnlFreqAlign.Visible = True Then Exit Sub

        Me.Cursor = Cursors.WaitCursor ' Display the waiting cursor
        Refresh()
        ' A red transmit button is read as transmitting, and clicking it from code toggles
        ' transmit off before the panel changes.
        If btnTransmit.BackColor = Color.Red Then btnTransmit.PerformClick()
        If pnlDevBalAlign.Visible = True Then
            ' Initializing is True only while the default option is re-checked; this same pattern
            ' is used in each panel switch below.
            Initializing = True
            rbAutoBalU1.Checked = True
            Initializing = False
            gbABALH1.Enabled = True
            pnlDevBalAlign.Visible = False
        End If
        If pnlMisc.Visible = True Then
            Initializing = True
            rbIF_Trim.Checked = True
            Initializing = False
            pnlMisc.Visible = False
        End If
        If pnlCD_Cal.Visible = True Then pnlCD_Cal.Visible = False

        pnlFreqAlign.Visible = True
        If Connected = False Then
            pnlFreqAlign.Enabled = False
        Else
            pnlFreqAlign.Enabled = True
            If rbczero1.Checked = True Then
                rbFactoryFreq_CheckedChanged(rbczero1, New System.EventArgs())
            ElseIf rbCplus1.Checked = True Then
                rbFactoryFreq_CheckedChanged(rbCplus1, New System.EventArgs())
            ElseIf rbCminus1.Checked = True Then
                rbFactoryFreq_CheckedChanged(rbCminus1, New System.EventArgs())
            ElseIf rbCentrFreq.Checked Then
                rbFactoryFreq_CheckedChanged(rbCentrFreq, New System.EventArgs())
            ElseIf rbHighPower.Checked Then
                rbFactoryFreq_CheckedChanged(rbHighPower, New System.EventArgs())
            ElseIf rbLowPower.Checked Then
                rbFactoryFreq_CheckedChanged(rbLowPower, New System.EventArgs())
            End If
        End If


        ' Case 0 shows the fixed 469 MHz transmit and 425 MHz receive labels.
        SetAlignFreqDisp(0)
        lblTXFrequency.Visible = True
        lblRXFreqTrim.Visible = True
        Me.Cursor = Cursors.Default ' Display the normal cursor
    End Sub

    ''' <summary>
    ''' Opens the deviation/balance panel only if it is hidden, selecting the auto balance option.
    ''' rbAutoBalU_CheckedChanged is called once before the connection check and, when connected,
    ''' again because the option was just checked.
    ''' </summary>
    Private Sub btnDevBal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDevBal.Click

        Me.Cursor = Cursors.WaitCursor ' Display the waiting cursor
        Refresh()
        If btnTransmit.BackColor = Color.Red Then btnTransmit.PerformClick()
        If pnlFreqAlign.Visible = True Then
            Initializing = True
            rbczero1.Checked = True
            Initializing = False
            pnlFreqAlign.Visible = False
        End If
        If pnlMisc.Visible = True Then
            Initializing = True
            rbIF_Trim.Checked = True
            Initializing = False
            pnlMisc.Visible = False
        End If
        If pnlCD_Cal.Visible = True Then pnlCD_Cal.Visible = False

        If Not (pnlDevBalAlign.Visible) Then
            pnlDevBalAlign.Visible = True
            ' Setting Checked raises CheckedChanged by itself when the value changes, so the
            ' handler may also run before the direct calls.
            rbAutoBalU1.Checked = True

            rbAutoBalU_CheckedChanged(rbAutoBalU1, New System.EventArgs())

            Me.Cursor = Cursors.WaitCursor ' Display the waiting cursor

            If Not (Connected) Then
                pnlDevBalAlign.Enabled = False
            Else
                pnlDevBalAlign.Enabled = True
                If rbAutoBalU1.Checked = True Then
                    rbAutoBalU_CheckedChanged(rbAutoBalU1, New System.EventArgs())
                Else
                    rbAutoBalU1.Checked = True
                End If
            End If
            ' A 300 ms pause comes before the labels are rewritten to show only the high-limit
            ' transmit frequency.
            Thread.Sleep(300)
            SetAlignFreqDisp(2)
            lblTXFrequency.Visible = True
            lblRXFreqTrim.Visible = False
        End If
        Me.Cursor = Cursors.Default ' Display the normal cursor
    End Sub

    ''' <summary>
    ''' Unlike the other switches, the deviation/balance reset here is not wrapped in Initializing.
    ''' When connected, the raw "*1700" command is sent before DMR is selected and only the receive
    ''' label is shown.
    ''' </summary>
    Private Sub btnCD_Cal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCD_Cal.Click
        Me.Cursor = Cursors.WaitCursor ' Display the waiting cursor
        Refresh()
        If btnTransmit.BackColor = Color.Red Then btnTransmit.PerformClick()
        If pnlFreqAlign.Visible = True Then
            Initializing = True
            rbczero1.Checked = True
            Initializing = False
            pnlFreqAlign.Visible = False
        End If
        If pnlDevBalAlign.Visible = True Then
            rbAutoBalU1.Checked = True
            gbABALH1.Enabled = True
            pnlDevBalAlign.Visible = False
        End If
        If pnlMisc.Visible = True Then
            Initializing = True
            rbIF_Trim.Checked = True
            Initializing = False
            pnlMisc.Visible = False
        End If
        If Not (pnlCD_Cal.Visible) Then
            SetFactoryAlignmentHelpRTB(sender)
            pnlCD_Cal.Visible = True
            If Connected = False Then
                pnlCD_Cal.Enabled = False
            Else
                pnlCD_Cal.Enabled = True
                ' The same literal command is sent when custom balance is chosen.
                If Comm.SendCommandToRadio("*1700", 12, Echo, 5000) Then
                End If
            End If
            rbDMR.Checked = True
            SetAlignFreqDisp(5)
            lblTXFrequency.Visible = False
            lblRXFreqTrim.Visible = True
            Thread.Sleep(300)

        End If
        Me.Cursor = Cursors.Default ' Display the normal cursor
        Refresh()
    End Sub

    ''' <summary>
    ''' rbIF_Trim_CheckedChanged is called whether or not the repeater is connected; only the
    ''' panel's Enabled state depends on Connected.
    ''' </summary>
    Private Sub btnMisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMisc.Click
        Me.Cursor = Cursors.WaitCursor ' Display the waiting cursor
        Refresh()
        If btnTransmit.BackColor = Color.Red Then btnTransmit.PerformClick()
        If pnlDevBalAlign.Visible = True Then
            rbAutoBalU1.Checked = True
            gbABALH1.Enabled = True
            pnlDevBalAlign.Visible = False
        End If
        If pnlFreqAlign.Visible = True Then
            Initializing = True
            rbczero1.Checked = True
            Initializing = False
            pnlFreqAlign.Visible = False
        End If
        If pnlCD_Cal.Visible = True Then pnlCD_Cal.Visible = False

        If Not (pnlMisc.Visible) Then
            pnlMisc.Visible = True
            If Not (Connected) Then
                pnlMisc.Enabled = False
            Else
                pnlMisc.Enabled = True
            End If
            rbIF_Trim_CheckedChanged(rbIF_Trim, New System.EventArgs())
            SetAlignFreqDisp(5)
        End If

        Me.Cursor = Cursors.Default ' Display the normal cursor
    End Sub

    ''' <summary>
    ''' The battery monitor table is enabled only while voice messages are checked.
    ''' </summary>
    Private Sub chkVoiceMsgs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVoiceMsgs.CheckedChanged
        If chkVoiceMsgs.Checked Then
            tlpRepeaterBatteryMonitor.Enabled = True
        Else
            tlpRepeaterBatteryMonitor.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each label's AccessibleDescription serves as its prefix, followed by the frequency in
    ''' "###.000000" form and " MHz". SetNumb picks which labels change and which are shown; values
    ''' outside 0 to 6 change nothing.
    ''' </summary>
    Private Sub SetAlignFreqDisp(ByVal SetNumb As Short)

        ' set desired value
        Select Case SetNumb
            Case 0
                lblTXFrequency.Text = lblTXFrequency.AccessibleDescription & Format(Val("469.000"), "###.000000") & " MHz"
                lblRXFreqTrim.Text = lblRXFreqTrim.AccessibleDescription & Format(Val("425.000"), "###.000000") & " MHz"
                lblRXFreqTrim.Visible = True
            Case 1
                lblTXFrequency.Text = lblTXFrequency.AccessibleDescription & Format(Val(rtbTxFreq.Text), "###.000000") & " MHz"
                ' The receive trim label is the receive box minus 43.65, so 469.000 shows as
                ' 425.350000.
                lblRXFreqTrim.Text = lblRXFreqTrim.AccessibleDescription & Format(Val(rtbRxFreq.Text) - 43.65, "###.000000") & " MHz"
                lblRXFreqTrim.Visible = True
            Case 2
                lblTXFrequency.Text = lblTXFrequency.AccessibleDescription & Format(RadioData.ReadOnlys.RADFRQH, "###.000000") & " MHz"
                lblRXFreqTrim.Visible = False
            Case 3
                lblTXFrequency.Text = lblTXFrequency.AccessibleDescription & Format(RadioData.ReadOnlys.RADFRQL, "###.000000") & " MHz"
                lblRXFreqTrim.Visible = False
            Case 4
                lblTXFrequency.Text = lblTXFrequency.AccessibleDescription & Format(Val(rtbTxFreq.Text), "###.000000") & " MHz"
                lblRXFreqTrim.Visible = False
            Case 5
                ' Case 5 updates only the receive label; the transmit label keeps its old text but
                ' is hidden.
                lblRXFreqTrim.Text = lblRXFreqTrim.AccessibleDescription & Format(Val(rtbRxFreq.Text), "###.000000") & " MHz"
                lblTXFrequency.Visible = False
                lblRXFreqTrim.Visible = True
            Case 6
                lblTXFrequency.Text = lblTXFrequency.AccessibleDescription & Format(Val(rtbTxFreq.Text), "###.000000") & " MHz"
                lblRXFreqTrim.Text = lblRXFreqTrim.AccessibleDescription & Format(Val(rtbRxFreq.Text), "###.000000") & " MHz"
                lblTXFrequency.Visible = True
                lblRXFreqTrim.Visible = True
        End Select


    End Sub

    ''' <summary>
    ''' Works only on the tab named tpAutoAlignment. The visible panel decides which protocol mode
    ''' is sent and which matching option is then checked; on the misc panel only the CWID level
    ''' option triggers its setting button.
    ''' </summary>
    Private Sub btnAlignmentMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlignmentMode.Click
        If tcMain.SelectedTab.Name = "tpAutoAlignment" Then

            If pnlFreqAlign.Visible = True Then
                'Let the user control the radio for these items
                If Comm.SendCommandToRadio(cmd_Set_protocol_mode & prot_6_flat_line, 12, Echo, 5000) Then
                End If
                Sleep(100)
                rbTXCarrierMode.Checked = True

            ElseIf pnlDevBalAlign.Visible = True Then
                'Let the user control the radio for these items
                If rbAutoBalU1.Checked = True Or rbAutoBalL1.Checked = True Or rbCustomBal.Checked = True Then
                    If Comm.SendCommandToRadio(cmd_Set_protocol_mode & prot_2_300HzModSetup, 12, Echo, 5000) Then
                    End If
                    rb300HzModSetup.Checked = True
                    Sleep(100)
                ElseIf rbAutoDevU1.Checked = True Or rbAutoDevL1.Checked = True Or rbCustomDev.Checked = True Then
                    If Comm.SendCommandToRadio(cmd_Set_protocol_mode & prot_5_test_sine_wave, 12, Echo, 5000) Then
                    End If
                    rbSINE_GEN.Checked = True
                    Sleep(100)
                End If

            ElseIf pnlMisc.Visible = True Then
                'Let the user control the radio for these items

                If rbCWID_Lvl.Checked = True Then
                    btnSettingCWIDAmplitude1.PerformClick()
                End If

            End If
        End If
    End Sub

    Private Sub btnRepeaterMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepeaterMode.Click
        tcMain.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The same value is mirrored into the box, RadioData and the summary label before the command
    ''' is built, so all three agree even if the send fails.
    ''' </summary>
    Private Sub hsPwrTblPot_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles hsPwrTblPot.Scroll
        If e.NewValue = e.OldValue Then Exit Sub
        ' The Integer scroll value is converted implicitly to text here, and formattedHexint reads
        ' it back from that text with width 2.
        rtbPwrTblPot.Text = e.NewValue
        RadioData.FeaturesAndOptions.TX_Power = e.NewValue
        rtbPwrTblPot.SelectionAlignment = HorizontalAlignment.Center
        lblSUM_TxPower.Text = rtbPwrTblPot.Text
        Me.Cursor = Cursors.WaitCursor ' Display the waiting cursor
        Dim cmd As String = cmd_Set_Pwr_Pot & formattedHexint(rtbPwrTblPot.Text, 2)
        If Comm.SendCommandToRadio(cmd, 12, Echo, 5000) Then
        End If
        Me.Cursor = Cursors.Default ' Display the normal cursor
    End Sub

    ''' <summary>
    ''' Same sequence as the high power pot; the summary label is taken from RadioData, which holds
    ''' the same scroll value.
    ''' </summary>
    Private Sub hsLowPwrTblPot_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsLowPwrTblPot.Scroll
        If e.NewValue = e.OldValue Then Exit Sub
        rtbLowPwrTblPot.Text = e.NewValue
        RadioData.FeaturesAndOptions.Low_TX_Power = e.NewValue
        rtbLowPwrTblPot.SelectionAlignment = HorizontalAlignment.Center
        lblSUM_LowTxPower.Text = RadioData.FeaturesAndOptions.Low_TX_Power.ToString
        Me.Cursor = Cursors.WaitCursor ' Display the waiting cursor
        Dim cmd As String = cmd_Set_Low_Pwr_Pot & formattedHexint(rtbLowPwrTblPot.Text, 2)
        If Comm.SendCommandToRadio(cmd, 12, Echo, 5000) Then
        End If
        Me.Cursor = Cursors.Default ' Display the normal cursor
    End Sub

    ''' <summary>
    ''' rtbDev gets focus even when the handler exits early. Changes are applied only on tab index
    ''' 1. Ch0Dev is written twice: the raw value first, then the text plus 32768 after the send.
    ''' Scrolling to 40 sends 40 and leaves Ch0Dev at 32808.
    ''' </summary>
    Private Sub hsCustDev_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsCustDev.Scroll
        If Not (rtbDev.Focused) Then rtbDev.Focus()
        If tcMain.SelectedIndex <> 1 Then Exit Sub
        If e.NewValue = e.OldValue Then Exit Sub
        rtbDev.Text = e.NewValue
        RadioData.FreqInfo.Ch0Dev = e.NewValue
        rtbDev.SelectionAlignment = HorizontalAlignment.Center
        Me.Cursor = Cursors.WaitCursor ' Display the waiting cursor
        Dim cmd As String = cmd_Set_Tx_deviation & formattedHexint(rtbDev.Text, 2)

        If Comm.SendCommandToRadio(cmd, 12, Echo, 5000) Then
        End If

        ' The string plus integer becomes a numeric sum, so "40" gives 32808;
        ' rbCustomBal_CheckedChanged strips the 32768 again before sending.
        RadioData.FreqInfo.Ch0Dev = rtbDev.Text + 32768 'we are setting this value for rx and if tx is on (if not the value set is meaningless)

        Me.Cursor = Cursors.Default ' Display the normal cursor
    End Sub

    ''' <summary>
    ''' Same sequence as the deviation bar, without the tab check.
    ''' </summary>
    Private Sub hsCustbal_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsCustBal.Scroll
        If Not (rtbMODBAL.Focused) Then rtbMODBAL.Focus()
        If e.NewValue = e.OldValue Then Exit Sub
        rtbMODBAL.Text = e.NewValue
        ' Only U- Section of rtbMODBAL is used in this screen !!!)
        RadioData.FreqInfo.Ch0Bal = e.NewValue
        rtbMODBAL.SelectionAlignment = HorizontalAlignment.Center
        Me.Cursor = Cursors.WaitCursor ' Display the waiting cursor
        Dim cmd As String = cmd_Set_Tx_balance & formattedHexint(rtbMODBAL.Text, 2)

        If Comm.SendCommandToRadio(cmd, 12, Echo, 5000) Then
        End If
        ' Same 32768 offset as the deviation; rbCustomBal_CheckedChanged removes it again.
        RadioData.FreqInfo.Ch0Bal = rtbMODBAL.Text + 32768
        Me.Cursor = Cursors.Default ' Display the normal cursor
    End Sub

    Private Sub hsIFtrim_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsIFtrim.Scroll
        If Not (rtbIF_trim.Focused) Then rtbIF_trim.Focus()
        If e.NewValue = e.OldValue Then Exit Sub
        rtbIF_trim.Text = e.NewValue
        ' The shown value carries no offset, but the stored and sent value is 128 higher: a scroll
        ' value of 10 is stored and sent as 138.
        RadioData.FeaturesAndOptions.IFTrim = e.NewValue + 128
        rtbIF_trim.SelectionAlignment = HorizontalAlignment.Center
        Me.Cursor = Cursors.WaitCursor ' Display the waiting cursor
        Dim cmd As String = cmd_Set_2LO_trim & formattedHexint(rtbIF_trim.Text + 128, 2)
        If Comm.SendCommandToRadio(cmd, 12, Echo, 5000) Then
        End If
        Me.Cursor = Cursors.Default ' Display the normal cursor
    End Sub

#Region "Release 1.5 or above"

    ''' <summary>
    ''' The Static Starting flag makes the warning appear at most once per form instance. When
    ''' custom balance is checked, the radio gets "*1700", the 300 Hz modulation setup, and then the
    ''' stored deviation and balance with any 32768 offset removed.
    ''' </summary>
    Private Sub rbCustomBal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCustomBal.CheckedChanged
        Static Starting As Boolean = True
        Dim cmd As String
        Dim temp As Integer

        If rbCustomBal.Checked AndAlso Starting Then
            temp = MsgBox("Adjusting " & rbCustomBal.Text & " will remove the Auto Align values from the channel and is not recomended. Do you wish to continue?", MsgBoxStyle.YesNo, "Warning!")
            ' Cleared before the option is unchecked below, so the nested CheckedChanged raised by
            ' that change does not prompt a second time.
            Starting = False
            ' On No the auto balance option is checked again; its handler then sends its setup to
            ' the repeater.
            If temp = MsgBoxResult.No Then
                rbCustomBal.Checked = False
                rbAutoBalU1.Checked = True
            End If
        End If
        Me.Cursor = Cursors.WaitCursor ' Display the waiting cursor
        If rbCustomBal.Checked Then
            gbCustomBal.Enabled = True

            SetFactoryAlignmentHelpRTB(sender)

            If Comm.SendCommandToRadio("*1700", 12, Echo, 5000) Then
            End If
            ' A 300 ms pause follows "*1700" before the protocol mode command; later commands are
            ' spaced by 100 ms.
            Thread.Sleep(300)
            If Comm.SendCommandToRadio(cmd_Set_protocol_mode & prot_2_300HzModSetup, 12, Echo, 5000) Then
            End If
            rb300HzModSetup.Checked = True
            Sleep(100)
            ' Values from 32768 up lose the offset; a value below 32768 is sent unchanged.
            temp = RadioData.FreqInfo.Ch0Dev
            If temp >= 32768 Then
                temp = temp - 32768
            End If
            cmd = cmd_Set_Tx_deviation & formattedHexint(temp, 2)
            If Comm.SendCommandToRadio(cmd, 12, Echo, 5000) Then
            End If
            Sleep(100)
            ' Ch0Bal can hold either a scroll bar value with the offset (32808 becomes 40) or a
            ' value read back in EnterFreq, which has no offset added.
            temp = RadioData.FreqInfo.Ch0Bal
            If temp >= 32768 Then
                temp = temp - 32768
            End If


            cmd = cmd_Set_Tx_balance & formattedHexint(temp, 2)
            If Comm.SendCommandToRadio(cmd, 12, Echo, 5000) Then
            End If
            Me.Cursor = Cursors.Default ' Display the normal cursor
            ' Case 4 shows only the transmit box frequency on the label.
            SetAlignFreqDisp(4)
        Else
            gbCustomBal.Enabled = False
        End If

        ' Reached on both branches, so the wait cursor set above is always cleared.
        Me.Cursor = Cursors.Default ' Display the normal cursor
    End Sub

#End Region

End Class 'frmMain
