' These handlers put the radio into an alignment setup whenever one of the alignment-option radio
' buttons becomes checked. Each sends a fixed sequence of commands through SendCommandToRadio,
' every time with compare length 12, Echo and a 5000 timeout, with Sleep pauses between them. The
' sequence sets a protocol mode and, where needed, a channel, then writes the alignment value
' stored in Types.RadioData.FreqInfo. Each handler enables its own group box only while its button
' is checked and disables it otherwise. The help text and frequency display are refreshed through
' SetFactoryAlignmentHelpRTB and SetAlignFreqDisp.
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub rbCustomDev_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCustomDev.CheckedChanged
        ' Static keeps this flag between calls on the same form instance, so the warning can
        ' appear at most once.
        Static bFirstRun As Boolean = True

        If rbCustomDev.Checked Then
            If bFirstRun Then
                Dim msg As Integer
                msg = MsgBox("Adjusting " & rbCustomDev.Text & " will remove the Auto Align values from the channel and is not recomended. Do you wish to continue?", MsgBoxStyle.YesNo, "Warning!")
                ' Cleared whatever the answer is, so after one No a later check of rbCustomDev
                ' goes straight to sending commands without asking again.
                bFirstRun = False

                If msg = MsgBoxResult.No Then
                    ' Setting Checked to False raises this same handler again; on that nested call
                    ' bFirstRun is already False, so it only disables gbCustomDEV and resets the
                    ' cursor.
                    rbCustomDev.Checked = False
                    ' Checking rbAutoBalU1 raises its handler, which sends its setup. Execution then
                    ' continues below, where rbCustomDev is now unchecked and only the Else branch
                    ' runs.
                    rbAutoBalU1.Checked = True
                End If
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        ' Checked is tested again because the No path above may have cleared it, and in that case
        ' nothing is sent.
        If rbCustomDev.Checked = True Then
            gbCustomDEV.Enabled = True
            SetFactoryAlignmentHelpRTB(sender)
            ' This is the same "*1700" command that the power handlers label as F2 Mode. The 300
            ' ms pause follows it before the protocol mode is set.
            Dim sTemp As String = "*1700"
            Dim iTempCmpLen As Short = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)
            System.Threading.Thread.Sleep(300)


            'Enter Alignment Mode 
            sTemp = cmd_Set_protocol_mode & prot_5_test_sine_wave
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)
            rbSINE_GEN.Checked = True 'Restore the setting after alignment

            Sleep(100)
            ' The value is read from the shared FreqInfo data each time, so it reflects whatever
            ' was last loaded there.
            Dim CustomDev As Integer = Types.RadioData.FreqInfo.Ch0Dev
            ' Values from 32768 up are reduced by 32768 before sending, for example 32800 becomes
            ' 32 and 32768 becomes 0.
            If CustomDev >= 32768 Then
                CustomDev = CustomDev - 32768
            End If

            sTemp = cmd_Set_Tx_deviation & formattedHexint(CustomDev, 2)
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)
            Sleep(100)

            ' Balance gets the same reduction as deviation, for example 32770 is sent as 2.
            Dim customBal As Integer = Types.RadioData.FreqInfo.Ch0Bal
            If customBal >= 32768 Then
                customBal = customBal - 32768
            End If

            sTemp = cmd_Set_Tx_balance & formattedHexint(customBal, 2)
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)

            Cursor = Cursors.Default

            ' Uses display index 4, which the power handlers also use; the high auto handlers use
            ' 2 and the low ones use 3.
            SetAlignFreqDisp(4)

            Cursor = Cursors.Default
        Else
            ' Reached when the button is unchecked, including the nested call from the No path.
            gbCustomDEV.Enabled = False
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Wired to rbHighPower only. It enters F2 mode and then the flat-line carrier protocol, and it
    ''' checks rbTXCarrierMode so the UI matches the mode just sent.
    ''' </summary>
    Private Sub rbPower_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbHighPower.CheckedChanged
        If rbHighPower.Checked = True Then
            Me.Cursor = Cursors.WaitCursor
            Dim sTemp As String
            Dim iTempCmpLen As Short
            sTemp = "*1700"  'Put radio in F2 Mode
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)

            Sleep(300)

            sTemp = cmd_Set_protocol_mode & prot_6_flat_line 'Enter Alignment Mode Carrier Mode
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)

            Sleep(100)
            rbTXCarrierMode.Checked = True 'Restore the setting after alignment
            gbPower.Enabled = True
            SetAlignFreqDisp(4)
            SetFactoryAlignmentHelpRTB(sender)
        Else
            gbPower.Enabled = False
        End If

        ' Runs on both branches, so unchecking also blocks the UI thread for 300 ms.
        System.Threading.Thread.Sleep(300)
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Same command sequence as the high power handler; only the group box differs, gbLowPwrTblPot
    ''' instead of gbPower.
    ''' </summary>
    Private Sub rbLowPower_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbLowPower.CheckedChanged
        If rbLowPower.Checked = True Then
            Me.Cursor = Cursors.WaitCursor
            Dim sTemp As String
            Dim iTempCmpLen As Short
            sTemp = "*1700"  'Put radio in F2 Mode
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)

            Sleep(300)

            sTemp = cmd_Set_protocol_mode & prot_6_flat_line 'Enter Alignment Mode Carrier Mode
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)

            Sleep(100)
            rbTXCarrierMode.Checked = True 'Restore the setting after alignment
            gbLowPwrTblPot.Enabled = True
            SetAlignFreqDisp(4)
            SetFactoryAlignmentHelpRTB(sender)
        Else
            gbLowPwrTblPot.Enabled = False
        End If
        System.Threading.Thread.Sleep(300)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub rbAutoDevU_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAutoDevU1.CheckedChanged
        ' When btnTransmit is red, it is clicked before any mode command is sent.
        If btnTransmit.BackColor = Color.Red Then
            btnTransmit.PerformClick()
        End If

        ' sender is typed Object, so Checked is resolved by late binding at run time.
        If sender.Checked Then
            gbADEVH1.Enabled = True
            SetFactoryAlignmentHelpRTB(sender)
            Dim sTemp As String
            Dim iTempCmpLen As Short

            sTemp = cmd_Set_protocol_mode & prot_5_test_sine_wave 'Enter Sine Wave Mode
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)
            rbSINE_GEN.Checked = True
            Sleep(100)

            ' Channel "*1705" is used by the high-side auto handlers, and "*1704" by the low-side
            ' ones.
            sTemp = "*1705" 'Channel 5
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)

            System.Threading.Thread.Sleep(300)

            ' Unlike the custom values, AutoDevHigh is sent without the 32768 reduction.
            Dim Ch2ADEV As Integer = Types.RadioData.FreqInfo.AutoDevHigh
            sTemp = cmd_Set_Tx_auto_high_deviation & formattedHexint(Ch2ADEV, 2)
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)
            SetAlignFreqDisp(2)

            ' This handler never sets the wait cursor; it only resets it on the checked path.
            Cursor = Cursors.Default
        Else
            gbADEVH1.Enabled = False

        End If

    End Sub
    Private Sub rbAutoBalU_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAutoBalU1.CheckedChanged
        ' While reading is True the handler returns before touching the cursor, the transmit
        ' button or gbABALH1, so nothing is sent to the radio.
        If reading = True Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        If btnTransmit.BackColor = Color.Red Then
            btnTransmit.PerformClick()
        End If


        If sender.Checked Then
            gbABALH1.Enabled = True
            SetFactoryAlignmentHelpRTB(sender)

            Dim sTemp As String
            Dim iTempCmpLen As Short

            ' Balance alignment uses the 300 Hz modulation setup protocol rather than the sine
            ' wave used for deviation.
            sTemp = cmd_Set_protocol_mode & prot_2_300HzModSetup
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)
            rb300HzModSetup.Checked = True
            Sleep(100)

            sTemp = "*1705" ' Set Radio to Channel 5
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)
            System.Threading.Thread.Sleep(300)

            Dim AutoBalHigh As Integer = Types.RadioData.FreqInfo.AutoBalHigh
            sTemp = cmd_Set_Tx_auto_high_balance & formattedHexint(AutoBalHigh, 2)
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)

            SetAlignFreqDisp(2)

            Cursor = Cursors.Default

        Else
            gbABALH1.Enabled = False
        End If

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Low-side counterpart of rbAutoDevU_CheckedChanged: it uses channel "*1704", AutoDevLow and
    ''' display index 3.
    ''' </summary>
    Private Sub rbAutoDevL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAutoDevL1.CheckedChanged
        If btnTransmit.BackColor = Color.Red Then
            btnTransmit.PerformClick()
        End If
        If sender.Checked Then

            gbADEVL1.Enabled = True
            SetFactoryAlignmentHelpRTB(sender)

            Dim sTemp As String
            Dim iTempCmpLen As Short

            sTemp = cmd_Set_protocol_mode & prot_5_test_sine_wave
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)

            rbSINE_GEN.Checked = True 'Restore the setting after alignment
            Sleep(100)

            sTemp = "*1704"
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)
            System.Threading.Thread.Sleep(300)

            Dim AutoDevLow As Integer = Types.RadioData.FreqInfo.AutoDevLow
            sTemp = cmd_Set_Tx_auto_low_deviation & formattedHexint(AutoDevLow, 2)
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)


            SetAlignFreqDisp(3)
            Me.Cursor = Cursors.Default

        Else
            gbADEVL1.Enabled = False

        End If


    End Sub
    ''' <summary>
    ''' Low-side counterpart of rbAutoBalU_CheckedChanged, but it has no reading check and no wait
    ''' cursor.
    ''' </summary>
    Private Sub rbAutoBalL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAutoBalL1.CheckedChanged
        If btnTransmit.BackColor = Color.Red Then
            btnTransmit.PerformClick()
        End If
        If sender.Checked Then
            gbABALL1.Enabled = True
            SetFactoryAlignmentHelpRTB(sender)

            Dim sTemp As String
            Dim iTempCmpLen As Short

            sTemp = cmd_Set_protocol_mode & prot_2_300HzModSetup
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)

            rb300HzModSetup.Checked = True 'Restore the setting after alignment
            Sleep(100)

            sTemp = "*1704"
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)
            System.Threading.Thread.Sleep(300)

            ' AutoBalLow is sent as stored, with no 32768 reduction.
            Dim AutoBalLow As Integer = Types.RadioData.FreqInfo.AutoBalLow
            sTemp = cmd_Set_Tx_auto_low_balance & formattedHexint(AutoBalLow, 2)
            iTempCmpLen = 12
            SendCommandToRadio(sTemp, iTempCmpLen, Echo, 5000)

            SetAlignFreqDisp(3)
            Me.Cursor = Cursors.Default
        Else
            gbABALL1.Enabled = False

        End If

    End Sub

End Class
