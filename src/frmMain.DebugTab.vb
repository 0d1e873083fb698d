' Handlers for a debug tab that talk to a radio over SerialPort1 through SendCommandToRadio, which
' leaves the radio's reply in the shared Echo field. The key-press handlers act only on Enter:
' they parse the typed number, range-check it, store it in RadioData and write it to a radio
' parameter as hex after cmd_Set_Write. The boot buttons make sure the port is open and call
' PingBoot, and they stop with a message when it returns False before sending one boot command.
' The other buttons write manufacture date characters, program a serial flash from an SREC file,
' and save or recall factory defaults.
Imports System
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.IO.Ports


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Val turns non-numeric text into 0, which then fails the range check below. The value is
    ''' stored and sent only when CompareMinMax accepts the box and the value also lies in -125 to
    ''' -70.
    ''' </summary>
    Private Sub rtbRxCDoff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbRxCDoff.KeyPress

        Dim Datanum As Integer = 0
        Dim HighByte As Integer
        Dim lg As Double
        Dim commandstr As String
        Dim myval As Integer
        Dim LowByte = 0

        If e.KeyChar = vbCr Then
            myval = Val(sender.Text)

            sender.Text = myval

            If CompareMinMax(sender) = True Then
                ' An out-of-range value returns here, so the alignment reset at the end of the
                ' handler is skipped as well.
                If myval > -70 Or myval < -125 Then
                    Exit Sub
                End If
                RadioData.FreqInfo.RxCDoff = myval
                btCD_CAL_LOW.Text = myval

                'Send command to radio

                commandstr = Microsoft.VisualBasic.Right("0000" & (0 - (myval * 10)), 4)

                sender.Text = myval
                sender.MaxLength = MyLength
                sender.Focus()
                ' Datanum is 0, so this selects the whole text for the next edit.
                sender.Select(Datanum, sender.Text.Length)

                lg = myval
                ' Adding 65536 maps the negative value onto 0 to 65535, so the byte split below
                ' works with positive arithmetic.
                lg = 65536 + lg
                ' Convert to a 16-bit two's complement value and split it into bytes. For example,
                ' -100 gives 65436, so HighByte is 255 and LowByte is 156.
                HighByte = Fix(lg / 256)
                LowByte = Fix(lg - (HighByte * 256))

                ' The low byte comes before the high byte, so the 16-bit value is sent least
                ' significant byte first after the 4-digit parameter address.
                commandstr = cmd_Set_Write & formattedHexint(s16CdLowCal, 4) & formattedHexint(LowByte, 2) & formattedHexint(HighByte, 2)

                myval = Len(commandstr) ' added to meet 3.3 PCP spec

                ' The reply is stored in Echo but is not checked, so a failed write shows no
                ' message.
                SendCommandToRadio(commandstr & Chr(13), 12, Echo, 5000)
                Me.Cursor = System.Windows.Forms.Cursors.Default

            End If
        End If
        ' This runs on every key press that reaches it, including keys other than Enter.
        sender.SelectionAlignment = HorizontalAlignment.Center


    End Sub

    ''' <summary>
    ''' Unlike the ping button, this opens the port directly instead of calling SetSerialPort.
    ''' </summary>
    Private Sub CheckCRC32_boot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCRC32_boot.Click

        If SerialPort1.IsOpen = False Then
            SerialPort1.Open()
        End If

        Dim Pinged As Boolean = PingBoot()

        If Pinged = False Then
            MsgBox("Boot not detected")
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.Refresh()
            Exit Sub
        End If

        SendCommandToRadio(COMMAND_CHECK_CRC32, 3, Echo, 5000)
        ' The check passes if the reply contains a "1" anywhere, not only as an exact reply.
        If InStr(Echo, "1") = 0 Then
            MsgBox("CRC32 of Firmware fails")
        Else
            MsgBox("CRC32 of Firmware passes")
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' When the port is closed, this calls SetSerialPort instead of opening the port directly.
    ''' </summary>
    Private Sub btPingBoot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPingBoot_boot.Click

        If SerialPort1.IsOpen = False Then
            SetSerialPort()
        End If

        Dim Pinged As Boolean = PingBoot()

        If Pinged = False Then
            MsgBox("Boot not detected")
        Else
            MsgBox("Boot detected")
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Refresh()
    End Sub

    Private Sub btnJumpToApp_boot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJumpToApp_boot.Click

        If SerialPort1.IsOpen = False Then
            SerialPort1.Open()
        End If

        Dim Pinged As Boolean = PingBoot()

        If Pinged = False Then
            MsgBox("Boot not detected")
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.Refresh()
            Exit Sub
        End If
        SendCommandToRadio(COMMAND_GOTO_APP, 3, Echo, 5000) 'jump to app
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' This uses the same ping-then-send pattern as the other boot buttons. The command is sent
    ''' only when PingBoot succeeds, and nothing reports the result.
    ''' </summary>
    Private Sub btnReset_boot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset_boot.Click

        If SerialPort1.IsOpen = False Then
            SerialPort1.Open()
        End If

        Dim Pinged As Boolean = PingBoot()

        If Pinged = False Then
            MsgBox("Boot not detected")
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.Refresh()
            Exit Sub
        End If
        SendCommandToRadio(COMMAND_RESET, 3, Echo, 5000) 'reset to get into boot
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Refresh()


    End Sub

    Private Sub btnJumpToBoot_boot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJumpToBoot_boot.Click
        If SerialPort1.IsOpen = False Then
            SerialPort1.Open()
        End If

        Dim Pinged As Boolean = PingBoot()

        If Pinged = False Then
            MsgBox("Boot not detected")
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.Refresh()
            Exit Sub
        End If
        SendCommandToRadio(COMMAND_REBOOT_TO_BOOT, 3, Echo, 5000) 'jump to boot
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Refresh()


    End Sub

    ''' <summary>
    ''' There is no CompareMinMax check here. The only limit is 1 to 255, so the value fits in the
    ''' single byte written as two hex digits.
    ''' </summary>
    Private Sub rtbPowerLevelInc_keypressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbPowerLevelInc.KeyPress

        Dim Datanum As Integer = 0
        Dim commandstr As String
        Dim myval As Integer

        If e.KeyChar = vbCr Then

            myval = Val(sender.Text)

            sender.Text = myval

            If myval > 255 Or myval < 1 Then
                Exit Sub
            End If
            ' The value is saved in RadioData before the send, so RadioData is updated even if the
            ' radio write fails.
            RadioData.FeaturesAndOptions.TX_Power_Increment = myval
            rtbPowerLevelInc.Text = myval

            sender.Text = myval
            sender.MaxLength = MyLength
            sender.Focus()
            sender.Select(Datanum, sender.Text.Length)

            'Send command to radio
            commandstr = cmd_Set_Write & formattedHexint(u8Pwrinc, 4) & formattedHexint(myval, 2)

            myval = Len(commandstr) ' added to meet 3.3 PCP spec

            SendCommandToRadio(commandstr & Chr(13), 12, Echo, 5000)
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End If
        sender.SelectionAlignment = HorizontalAlignment.Center


    End Sub

    ''' <summary>
    ''' The year and the week are written as two separate commands, each carrying two ASCII
    ''' characters.
    ''' </summary>
    Private Sub btnProgDateOfMan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProgDateOfMan.Click

        ' Only the last two characters are stored; shorter text is padded with zeros, so "5"
        ' becomes "05".
        Dim myString As String = Microsoft.VisualBasic.Right("00" & rtbYear.Text, 2)
        ' Text longer than two characters keeps only its last two, so "2024" is stored as "24".
        RadioData.ReadOnlys.EEDOMYR = myString
        Dim Datanum As Integer
        Dim commandstr As String = cmd_Set_Write & formattedHexint(u8aManYr, 4)
        ' Each character goes out as its ASCII code in two hex digits, so "24" adds 32 then 34.
        For Datanum = 1 To 2
            commandstr = commandstr & Microsoft.VisualBasic.Right("00" & Trim(Hex(Asc(Mid(myString, Datanum, 1)))), 2)
        Next
        'Test: Program the part
        SendCommandToRadio(commandstr & Chr(13), 58, Echo, 5000)

        ' The week uses the same padding and encoding as the year, so week "7" is sent as the
        ' characters "0" and "7".
        myString = Microsoft.VisualBasic.Right("00" & rtbWeek.Text, 2)
        RadioData.ReadOnlys.EEDOMWK = myString
        commandstr = cmd_Set_Write & formattedHexint(u8aManWk, 4)
        For Datanum = 1 To 2
            commandstr = commandstr & Microsoft.VisualBasic.Right("00" & Trim(Hex(Asc(Mid(myString, Datanum, 1)))), 2)
        Next
        SendCommandToRadio(commandstr & Chr(13), 58, Echo, 5000)


        Datanum = Len(Echo)

    End Sub

    Private Sub btnProgAT25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProgAT25.Click

        ' The file name is fixed, so this button always programs the same SREC image.
        Process_srec_for_AT25("DMR_Low_Voltage_Warning.SREC")

    End Sub

    Private Sub btnSave2Aux_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave2Aux.Click
        'asks radio to save settings to aux flash
        SendCommandToRadio(cmd_Set_Aux_Config & Chr(13), 3, Echo, 5000)

        ' The success message is shown without checking Echo.
        MsgBox("Factory defaults are saved.")

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Two buttons share this handler, and both ask for confirmation before anything is sent.
    ''' </summary>
    Private Sub btnRecallAux_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecallAux.Click, btnRecallFactotySettings.Click
        ' Forces a radio settings recall from factory defaults.
        Dim YesNo As Int16 = MsgBox("Continuing will reset the radio tuning to factory defaults. " _
                                 & "Do you wish to continue?", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Reset to factory defaults?")

        ' If the user cancels, nothing is sent, but the form is still shown and the cursor is
        ' still reset.
        If YesNo = MsgBoxResult.Ok Then

            SendCommandToRadio(cmd_Get_Aux_Config & Chr(13), 12, Echo, 5000)
            ' Any occurrence of "NO" in the reply is reported as corrupt defaults; any other reply
            ' counts as success.
            If InStr(Echo, "NO") > 0 Then
                MsgBox("Factory defaults are corrupt. No changes have been made.")
            Else
                MsgBox("Recall complete.")
            End If
        End If
        Me.Show()

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Refresh()

    End Sub

End Class
