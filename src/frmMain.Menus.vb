Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices


Partial Friend Class frmMain

    Inherits System.Windows.Forms.Form

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Only wParam 7 is handled. Every message, handled or not, still reaches MyBase.WndProc at
        ' the end.
        If m.Msg = WM_DEVICECHANGE Then
            Select Case m.WParam
                Case 7 'Port Open
                    ' Nothing is done while Searching4Com is set.
                    If Not (Searching4Com) Then
                        ' FindUSBPort returns False when the port was not open or could not be
                        ' closed and reopened.
                        If Not FindUSBPort() Then
                            'Disable menus
                            DisableMenusNoComm()
                            If tcMain.SelectedTab.Name = "tpAutoAlignment" Then
                                tcMain.SelectedIndex = 0
                                MsgBox("The repeater has been disconnected while on the alignment forms. " & _
                                       "All alignment functions have been disabled. To enable alignment functions " & _
                                       "again, the repeater must be read.", MsgBoxStyle.OkOnly, "Repeater Disconnected")
                            End If

                            ' USBComPort is reset before StartThread, so the search it starts is the last
                            ' to set it; reset after, it could wipe a port already found.
                            USBComPort = 0 'Not (AutoFnd Mode)
                            StartThread()

                            ' The port may already be closed or gone, so any error from Close is
                            ' ignored.
                            Try
                                SerialPort1.Close()
                            Catch ex As Exception
                                'do nothing we tried to close it just in case it was  open
                            Finally
                                'Do Nothing
                            End Try
                        End If
                    End If
            End Select
        End If
        MyBase.WndProc(m)
    End Sub

    Public Overloads Function FindUSBPort() As Boolean
        '***Try to see if we CAN talk back to the same port we are already on
        '   and connected in Autofind mode***
        Dim valid As Boolean = True

        'These routines are used in Autofind, Sniff Mode only
        If SerialPort1.IsOpen Then

            Try
                SerialPort1.Close()
            Catch ex As Exception
                valid = False
                ' Exit Function returns False because the result was never set, and it skips
                ' StartThread below.
                Exit Function
            End Try

            Try
                SerialPort1.Open()
            Catch ex As Exception
                valid = False
                Exit Function
            End Try

        Else
            ' A port that is not open counts as a failed search, but StartThread still runs on
            ' this path.
            valid = False
        End If

        StartThread()
        Return valid
    End Function

    Private Sub UpgradeFirmwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpgradeFirmware.Click
        ' Leaves the alignment tab before flashing. Alignment stays disabled until the repeater is
        ' read again.
        If tcMain.SelectedTab.Name = "tpAutoAlignment" Then
            tcMain.SelectedIndex = 0
            MsgBox("The repeater is on the alignment forms. To upgrade firmware all alignment functions have been been stopped and disabled." & _
                   " To enable alignment functions again, the repeater must be read.", MsgBoxStyle.OkOnly, "Alignment Disabled")
        End If
        FlashFirmware_boot_Click(sender, e)
    End Sub

    Private Sub OpenFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmOpenFile.Click

        If Not RecallRadioData() Then
            ' FileCancel suppresses the error message when the user cancelled the file dialog.
            If FileCancel = False Then MsgBox("Error reading data file...", vbOKOnly + vbCritical, "File System Error")
            Exit Sub
        End If

        LoadMainFormData()

        flpMain.Visible = True
        tcMain.Visible = True

        ' Save and print are enabled only after a file has loaded successfully.
        tsmSaveFile.Enabled = True
        tsmPageSetup.Enabled = True
        tsmPrint.Enabled = True
        tsmPrintPreview.Enabled = True
    End Sub

    Private Sub SaveFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmSaveFile.Click

        If CommitMainData() = False Then
            MsgBox("Error saving data from this form...", MsgBoxStyle.OkOnly, "Form System Error")
            Exit Sub
        End If

        If Not RadioDataToOutbuf(RadioData, RadioType, ModelName, FWRev, MemMapID, Comm.inbuf) Then
            MsgBox("Error forming output data...", MsgBoxStyle.OkCancel, "Output Data Error")
            Exit Sub
        End If

        ' Copies bytes 0 through 240 (241 bytes) from Comm.outBuf into Comm.inbuf before
        ' saveRadioData runs. Do...Loop Until runs the body before its first test.
        DiskLayer.i = 0
        Do
            Comm.inbuf(DiskLayer.i) = Comm.outBuf(DiskLayer.i)
            DiskLayer.i = DiskLayer.i + 1
        Loop Until DiskLayer.i > 240

        If Not saveRadioData() Then
            If FileCancel = False Then MsgBox("Error saving data file...", vbOKOnly + vbCritical, "File System Error")
        End If

    End Sub
    Private Sub Print_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmPrint.Click

        If CommitMainData() = False Then
            MsgBox("Error saving data from this form...", MsgBoxStyle.OkOnly, "Form System Error")
            Exit Sub
        End If

        ' Printing is refused if the output data cannot be formed, as for saving.
        If Not RadioDataToOutbuf(RadioData, RadioType, ModelName, FWRev, MemMapID, Comm.inbuf) Then
            MsgBox("Error forming output data...", MsgBoxStyle.OkCancel, "Output Data Error")
            Exit Sub
        End If

        PrintRadioData(RadioData)
    End Sub
    Private Sub Quit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Quit.Click
        ' End stops the process right after Close, so nothing else runs afterwards.
        Me.Close()
        End
    End Sub


    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelp.Click
        ' This also overwrites the shared Flashing_Firmware.path with the application folder.
        Flashing_Firmware.path = My.Application.Info.DirectoryPath & "\"
        Dim Ret As Integer
        Dim MyDoc As String
        Dim Msg As String

        MyDoc = Flashing_Firmware.path & "PRINERIO-DMR-PCPS_Programmer.pdf"
        Ret = StartDoc(MyDoc)
        ' ShellExecute returns a value greater than 32 on success. Values of 32 or less are error
        ' codes, which are mapped to messages below.
        If Ret > 32 Then Exit Sub
        Select Case Ret
            Case 2
                Msg = "'PRINERIO-DMR-PCPS_Programmer.pdf' File not found"
            Case 3
                Msg = "Path not found"
            Case 5
                Msg = "Access denied"
            Case 8
                Msg = "Out of memory"
            Case 32
                Msg = "DLL not found"
            Case 26
                Msg = "A sharing violation occurred"
            Case 27
                Msg = "Incomplete or invalid file association"
            Case 28
                Msg = "DDE Time out"
            Case 29
                Msg = "DDE transaction failed"
            Case 30
                Msg = "DDE busy"
            Case 31
                Msg = "No association for file extension"
            Case 11
                Msg = "Invalid EXE file or error in EXE image"
            Case Else
                Msg = "Unknown error"
        End Select
        MsgBox(Msg)
    End Sub

    Public Function StartDoc(ByRef DocName As String) As Integer
        Dim Scr_hDC As Integer
        Scr_hDC = GetDesktopWindow()
        ' Show command 1 opens the document in a normal window.
        StartDoc = ShellExecute(Scr_hDC, "Open", DocName, "", "", 1)
    End Function

    Public Sub ReadBootFirmware(ByRef RType As Byte)
        Dim rcv As Short
        Dim res As String
        Dim FirmType As String

        res = COMMAND_VERSION
        Call SendCommandToRadio(res, 7, Echo, 5000)
        FirmType = Mid(Echo, 2, 2)
        rcv = hex2numDbl(FirmType)
        ' Example: rcv 146 And &H7F gives 18 (&H12), Hex gives "12" and Val reads it as decimal
        ' 12, so the hex digits become RType's decimal value.
        RType = Val(Hex(rcv And &H7F))

    End Sub
    Public Sub EnterUpgradeFirmware()
        ' The boot ping must come before ReadBootFirmware, which sets RadioType before flashing
        ' starts.
        Call PingBoot()
        ReadBootFirmware(RadioType)
        FlashFirmware_boot_Click(tsmUpgradeFirmware, New EventArgs())
    End Sub

    Public Function CommitMainData() As Boolean
        'this does not save any data only forces it to those it is focused on

        'Soft fail subs will be:  msgbox to inform exit field or throw out first character: place cursor in offending field for user - return false
        'Hard fail subs will tell user what they did wrong - no msg box - return false
        'Firm resutls must exit with error
        'Soft success will have msgbox and return true
        'hard success will Not thro msgbox and return true

        ' Check each data field for errors then save to global var->RadioData
        ' some data in main form is auto validated and converted to
        ' native format in globa var RadioData during the rtb_leave event


        On Error GoTo L1


        Dim temp$

        'This commits the cursor focus to the data in this location as the main commit radio data to file source
        'If the program radio button is selected from this location it ceases to clear things up to commit the
        'current RCB that has focus.
        If rtbCustID.Focused Then rtb_Leave(rtbCustID, New System.EventArgs)
        ' A menu click does not raise Leave on the focused box, so its edit is committed or
        ' checked here before the fields are read below.
        If rtbMorseCodeID.Focused Then rtb_Leave(rtbMorseCodeID, New System.EventArgs)
        If rtbCallHangTime.Focused Then If Not check_rtbCallHangTime(rtbCallHangTime) Then GoTo L1
        If rtbRepeaterHangTime.Focused Then If Not check_rtbRepeaterHangTime(rtbRepeaterHangTime) Then GoTo L1
        If rtbGenUnitID.Focused Then If Not check_rtbGenUnitID(rtbGenUnitID) Then GoTo L1
        If rtbDMR_DestID.Focused Then If Not check_rtbDMR_DestID(rtbDMR_DestID) Then GoTo L1

        If rtbIDTXInterval.Focused Then If Not check_rtbIDTXInterval(rtbIDTXInterval) Then GoTo L1
        If rtbTXTimeOutTimer.Focused Then If Not check_rtbTXTimeOutTimer(rtbTXTimeOutTimer) Then GoTo L1
        If rtbRXFreqTrim.Focused Then If Not check_rtbFreqTrim(rtbRXFreqTrim) Then GoTo L1
        If rtbTXFreqTrim.Focused Then If Not check_rtbFreqTrim(rtbTXFreqTrim) Then GoTo L1

        If rtbPwrTblPot.Focused Then If Not check_rtbPwrTblPot(rtbPwrTblPot) Then GoTo L1
        If rtbLowPwrTblPot.Focused Then If Not check_rtbLowPwrTblPot(rtbLowPwrTblPot) Then GoTo L1
        If rtbIF_trim.Focused Then If Not check_rtbIF_trim(rtbIF_trim) Then GoTo L1
        If rtbMorseCodeTrim.Focused Then If Not check_rtbMorseCodeTrim(rtbMorseCodeTrim) Then GoTo L1

        ' The frequency boxes go through rtb_Leave, which returns no result, so they cannot fail
        ' the commit at this point.
        If rtbTxFreq.Focused Then rtb_Leave(rtbTxFreq, New EventArgs)
        If rtbRxFreq.Focused Then rtb_Leave(rtbRxFreq, New EventArgs)

        If rtbADEVL1.Focused Then If Not check_rtbADEVL1(rtbADEVL1) Then GoTo L1
        If rtbADEVH1.Focused Then If Not check_rtbADEVH1(rtbADEVH1) Then GoTo L1
        If rtbABALL1.Focused Then If Not check_rtbABALL1(rtbABALL1) Then GoTo L1
        If rtbABALH.Focused Then If Not check_rtbABALH(rtbABALH) Then GoTo L1
        If rtbDev.Focused Then If Not check_rtbDev(rtbDev) Then GoTo L1
        If rtbMODBAL.Focused Then If Not check_rtbMODBAL(rtbMODBAL) Then GoTo L1

        'Tx
        temp$ = rtbTxFreq.Text
        ' Exit Function returns False here too, since the function result has not been set yet.
        If temp$ = "" Then
            MsgBox("TX frequency field is empty...", MsgBoxStyle.OkOnly, "Commit Data Error")
            Exit Function   'all fields are required so I can bomb here
        Else
            RadioData.FreqInfo.TXFreq = rtbTxFreq.Text
        End If

        'Rx
        temp$ = rtbRxFreq.Text
        If temp$ = "" Then
            MsgBox("RX frequency field is empty...", MsgBoxStyle.OkOnly, "Commit Data Error")
            Exit Function   'all fields are required so I can bomb here
        Else
            RadioData.FreqInfo.RXFreq = rtbRxFreq.Text
        End If

        'This first section has the default morse code ID on the settings page so I should filter for it first.
        'Cust Id
        RadioData.ProductID.CustomerIDNum = rtbCustID.Text

        'Morse Code ID
        RadioData.FeaturesAndOptions.MorseCodeID = UCase(rtbMorseCodeID.Text)

        'Morse Code ID Tx Interval
        temp$ = rtbIDTXInterval.Text
        If temp$ = "" Then
            MsgBox("Morse Code ID time interval is empty...", MsgBoxStyle.OkOnly, "Commit Data Error")
            Exit Function   'all fields are required so I can bomb here
        Else
            ' Morse Code ID Tx Interval saved in minutes at 2 decimal precision 30 - 120 min, default = 30
            RadioData.FeaturesAndOptions.ID_TX_Interval = CSng(Val(rtbIDTXInterval.Text))
        End If

        'Tx tout timer
        temp$ = rtbTXTimeOutTimer.Text
        If temp$ = "" Then
            MsgBox("Time Out Timer field is empty...", MsgBoxStyle.OkOnly, "Commit Data Error")
            Exit Function   'all fields are required so I can bomb here
        Else
            ' Val reads only the leading number, so "180x" gives 180 and text with no leading
            ' digits gives 0 without raising an error.
            RadioData.FeaturesAndOptions.TX_Timout = CSng(Val(rtbTXTimeOutTimer.Text))

        End If

        ' voice message enable
        RadioData.FeaturesAndOptions.LowVoltMsg = IIf(chkVoiceMsgs.CheckState, True, False)

        ' Color Code
        RadioData.DMRPrefs.ColorCode = CType(cmb_ColorCode.SelectedIndex, Byte)

        ' SUID is a 32 bit value, 0-4294967295, default = 0
        RadioData.DMRPrefs.SUID = CType(rtbGenUnitID.Text, UInteger)
        'This value goes on the main page outside group box so it applys to all
        If rtbDMR_DestID.Text = "" Then
            ' An empty destination ID is stored as 0 rather than treated as an error.
            RadioData.DMRPrefs.DestID = 0
        Else
            ' Text that is not a whole number from 0 to 4294967295 makes CType raise an error, and
            ' On Error sends it to L1, so the function returns False.
            RadioData.DMRPrefs.DestID = CType(rtbDMR_DestID.Text, UInteger)
        End If

        ' Indexes 0 and 1 both store 0. Any other index, including -1 when nothing is selected,
        ' stores 1.
        Select Case cmbDMR_CallType.SelectedIndex
            Case 0 'All Call
                RadioData.DMRPrefs.CallType = 0
            Case 1 'Group Call
                RadioData.DMRPrefs.CallType = 0
            Case Else 'Private Call
                RadioData.DMRPrefs.CallType = 1
        End Select

        Return True
L1:
        Return False

    End Function

    Private Sub Program_Radio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmProgram_Repeater.Click
        Dim rcv_model As String = ""
        Dim rcv_version As Single
        Dim rcv_memmapid As Short
        Dim rcv_radiotype As Byte



        ' Commit first so that RadioData holds the current form values before anything is sent.
        If Not CommitMainData() Then    'Exit if error occurs
            MsgBox("Error saving data from this form...", MsgBoxStyle.OkOnly, "Form System Error")
            Exit Sub
        End If


        ' Leaves the alignment tab before the transfer starts.
        If tcMain.SelectedTab.Name = "tpAutoAlignment" Then
            tcMain.SelectedIndex = 0
        End If

        Cursor = Cursors.WaitCursor
        Refresh()
        FrameStatus.BringToFront()

        Dim res As String
        res = "?"
        Call SendCommandToRadio(res, 2, Echo, 5000)
        ' The reply must contain "?". Otherwise programming stops before any data is sent.
        If InStr(Echo, "?") = 0 Then
            MsgBox("App ping failed")
            ResetStatusBar()
            Cursor = Cursors.Default
            Exit Sub
        End If


        ' The type, model, version and memory map id read here are the values passed to
        ' ProgramRadio.
        If ListenForModelND(rcv_radiotype, rcv_model, rcv_version, rcv_memmapid) = False Then
            Beep()
            MsgBox("Repeater is not detected!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "No Repeater!")
            BringToFront()
            ResetStatusBar()
            Cursor = Cursors.Default
            Exit Sub
        End If

        LabelStatus.Text = "Programming Repeater"
        FrameStatus.Visible = True

        'REM: This is the data transfer command
        ProgramRadio(RadioData, rcv_radiotype, rcv_model, rcv_version, rcv_memmapid)

        ' Resets the bar after the transfer so the next operation starts from zero.
        ProgressBar.Value = 0


        'Added ALC window toggle command after radio programmed
        'REM turn ALC window toggle back off
        res = cmd_Set_CopyRamImage
        Call SendCommandToRadio(res, 3, Echo, 5000)


        Cursor = Cursors.Default
        Refresh()
        FrameStatus.SendToBack()

    End Sub
End Class
