' Main-window event handlers for a radio programming tool: start-up, resizing, keyboard shortcuts,
' shutdown, switching between transmit and receive, and loading tooltips. On load, the form hides
' debug-only controls, makes sure the MyPath folder exists, and initialises the shared radio data.
' It then disables the communication menus and starts a background port-search thread, whose
' FoundUSB event is passed back to the UI thread to enable the menus. The transmit and receive
' buttons share state through btnTransmit.BackColor: red means the radio was last put in transmit
' mode.
Option Strict Off
Option Explicit On

Imports QUARORIO.Comm
Imports System.Threading
Imports System.Management
Imports System.Math
Imports System.Xml.Serialization
Imports System.IO
Imports System.IO.Ports

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        rs.ResizeAllControls(Me)
    End Sub
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Directory As System.IO.DirectoryInfo
        ' Outside debug mode, the fifth tab (index 4) and the reset-usage and load-defaults menu
        ' items are removed or hidden. The tab is removed by position, so reordering the tabs
        ' changes which page disappears.
        If debugEn = False Then
            tcMain.Controls.Remove(tcMain.TabPages.Item(4))
            cmdResetUsg.Visible = False
            LoadDefaultsToolStripMenuItem.Visible = False
            ToolStripMenuItem1.Visible = False
        Else
            alignwarn = False
        End If
        ' The carrier-detect calibration button is shown only when CarrierdetectEn is set.
        If Not (CarrierdetectEn) Then btnCD_Cal.Visible = False
        flpMain.Visible = False

        ' The Try has no Catch, so a failure to create MyPath still propagates out of Load.
        Try
            If Not System.IO.Directory.Exists(MyPath) Then
                Directory = System.IO.Directory.CreateDirectory(MyPath)
            End If
        Finally
        End Try

        Types.RadioData.Initialize()

        ' Initializing is True only for the rest of this handler and is cleared on its last line.
        Initializing = True
        ConnType = 1
        ' Menus that need a radio link start disabled here and are enabled only once
        ' FoundUSBEventHandler queues EnableMenus_wComm.
        DisableMenusNoComm()
        ' This is set before StartThread because FindPorts runs on its own thread.
        ' FoundUSBEventHandler, attached to that object, hands the menu changes to this thread.
        Control.CheckForIllegalCrossThreadCalls = False
        StartThread()
        If My.Application.Info.Version.MinorRevision > 0 Then
            Text = Application.ProductName & " ver: " & Application.ProductVersion & " Beta"
        Else
            Text = Application.ProductName & " ver: " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        End If

        rs.FindAllControls(Me)
        Initializing = False
    End Sub
    Private Sub frmMain_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Dividing KeyData by &H10000 leaves the modifier bits: Shift = 1, Control = 2, Alt = 4.
        ' So 5 means Shift+Alt and 3 means Shift+Control.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Days As Double
        Dim Hrs As Double
        Dim Mins As Double
        Dim Secs As Double
        Dim i As Double

        If KeyCode = Keys.F1 Then 'HELP
            mnuHelp_Click(mnuHelp, New System.EventArgs())
        ElseIf KeyCode = Keys.F12 And Shift = 5 Then
            ' Shift+Alt+F12 sets AnyFreq; nothing in this handler clears it again.
            AnyFreq = True
        ElseIf KeyCode = Keys.R And Shift = 3 Then
            If Not DispDays Then
                DispDays = True
                ' lifetimeSeconds holds a hexadecimal string. For example, "15F90" is 90000
                ' seconds, which Int() floors into 1 day, 1 hour, 0 mins, 0 secs.
                i = Convert.ToInt32(lifetimeSeconds, 16)
                Days = Int(i / 86400)
                Hrs = Int((i - Days * 86400) / 3600)
                Mins = Int((i - Days * 86400 - Hrs * 3600) / 60)
                Secs = Int(i - Days * 86400 - Hrs * 3600 - Mins * 60)
                lblRadioOnTime.Text = Days & " days, " & Hrs & " hours, " & Mins & " mins, " & Secs & " secs"
            Else
                DispDays = False
                i = Convert.ToInt32(lifetimeSeconds, 16)
                ' Days is a fresh local and stays 0 in this branch, so the Days terms below drop
                ' out. Here 90000 seconds shows as 25 hours, 0 mins, 0 secs.
                Hrs = Int(i / 3600)
                Mins = Int((i - Days * 86400 - Hrs * 3600) / 60)
                Secs = Int(i - Days * 86400 - Hrs * 3600 - Mins * 60)
                lblRadioOnTime.Text = Hrs & " hours, " & Mins & " mins, " & Secs & " secs"
            End If
            Me.Refresh()
        End If
    End Sub
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Answering No cancels the close and leaves all connection state untouched.
        If MsgBox("Do you really want to exit the application?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
            e.Cancel = True
            Exit Sub
        End If

        If Not Connected Then
            ' With no open connection, USBComPort is set to -1 and pending window messages are
            ' processed before the form closes.
            USBComPort = -1
            Application.DoEvents()
        Else
            ' With a connection, the first tab is selected and a reset command is sent to the
            ' radio before the serial port is closed. Any exception from Close is swallowed so
            ' that closing is not blocked.
            tcMain.SelectedIndex = 0
            Dim attempts As Integer = 0
            SendChar(cmd_Set_Reset & vbCrLf, attempts, 100, Echo)
            Try
                SerialPort1.Close()
            Catch ex As Exception
            Finally
            End Try
        End If
    End Sub
    Private Sub btnTransmit_Click(sender As Object, e As EventArgs) Handles btnTransmit.Click
        Dim Tempcommand As String
        Dim Tempdata As Short

        Me.Cursor = Cursors.WaitCursor
        ' This reads as (BackColor = Red) = False, so it is true only when the button is not
        ' already red. Clicking while red instead goes through btnReceive_Click.
        If btnTransmit.BackColor = Color.Red = False Then
            btnTransmit.BackColor = Color.Red
            ' The red colour is set before the 300 ms sleep on the UI thread, and the transmit
            ' command is sent only after that pause.
            System.Threading.Thread.Sleep(300)
            If tcMain.SelectedTab.Name = "tpAutoAlignment" Then
                If pnlFreqAlign.Visible = True Then
                    ' During frequency alignment with a centre-frequency option selected, only the
                    ' TX trim group can be edited while transmitting. btnReceive_Click reverses
                    ' this.
                    If rbczero1.Checked Or rbCplus1.Checked Or rbCminus1.Checked Or rbCentrFreq.Checked Then
                        gbTxTrim1.Enabled = True
                        gbRxTrim1.Enabled = False
                    ElseIf rbHighPower.Checked Then
                    ElseIf rbHighPower.Checked Then
                    End If
                ElseIf pnlDevBalAlign.Visible = True Then
                ElseIf pnlMisc.Visible = True AndAlso rbCWID_Lvl.Checked Then
                    ' For the CW ID level option, the amplitude button is clicked on entering
                    ' transmit and clicked again by btnReceive_Click when leaving it.
                    btnSettingCWIDAmplitude1.PerformClick()
                End If
            End If
            Tempcommand = cmd_Set_TX_mode
            Tempdata = 8
            SendCommandToRadio(Tempcommand, Tempdata, Echo, 5000)
            If tcMain.SelectedTab.Name = "tpAutoAlignment" Then
                If pnlFreqAlign.Visible = True Then
                    If rbHighPower.Checked Then
                        ' The pot value is appended to the command as hex through formattedHexint
                        ' with width 2. It is sent after the TX mode command, so the power setting
                        ' goes to a radio already in transmit.
                        Tempcommand = cmd_Set_Pwr_Pot & formattedHexint(rtbPwrTblPot.Text, 2)
                        Tempdata = 12
                        SendCommandToRadio(Tempcommand, Tempdata, Echo, 5000)
                    ElseIf rbLowPower.Checked Then
                        Tempcommand = cmd_Set_Low_Pwr_Pot & formattedHexint(rtbLowPwrTblPot.Text, 2)
                        Tempdata = 12
                        SendCommandToRadio(Tempcommand, Tempdata, Echo, 5000)
                    End If
                ElseIf pnlDevBalAlign.Visible = True Then
                ElseIf pnlMisc.Visible = True Then
                End If
            End If
        Else
            btnReceive_Click(sender, e)
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub btnReceive_Click(sender As Object, e As EventArgs) Handles btnReceive.Click
        Dim Tempcommand As String
        Dim Tempdata As Short
        ' This does nothing unless btnTransmit is red, so repeated receive clicks send no command.
        If btnTransmit.BackColor = Color.Red Then
            btnTransmit.BackColor = System.Drawing.SystemColors.ControlLight
            If tcMain.SelectedTab.Name = "tpAutoAlignment" Then
                If pnlFreqAlign.Visible Then
                    gbTxTrim1.Enabled = False
                    gbRxTrim1.Enabled = True
                ElseIf rbCWID_Lvl.Checked Then
                    btnSettingCWIDAmplitude1.PerformClick()
                End If
            End If
            Tempcommand = cmd_Set_Rx_mode
            Tempdata = 8
            SendCommandToRadio(Tempcommand, Tempdata, Echo, 5000)
        End If
    End Sub
    Private Sub btnSaveAlignment_Click(sender As Object, e As EventArgs) Handles btnSaveAlignment.Click
        ' Saving alignment values uses the same path as programming the radio.
        Program_Radio_Click(sender, e)
        Exit Sub
    End Sub
    Private Sub LoadToolTips()
        Dim iniDelay As Integer = ToolTip1.InitialDelay
        iniDelay = ToolTip1.ReshowDelay
        iniDelay = ToolTip1.AutoPopDelay
        ' Tooltips stay visible for 10000 ms before closing automatically.
        ToolTip1.AutoPopDelay = 10000 ' = 10 seconds
        Dim toolTipMessage As String
        toolTipMessage = "The repeater can be programmed for a unique Call Type that will let the repeater make" & vbCrLf &
            "an Individual Call, Group Call or All Call."
        ToolTip1.SetToolTip(cmbDMR_CallType, toolTipMessage)

        toolTipMessage = "The repeater can be programmed for a unique Destination ID that will let the repeater make" & vbCrLf &
            "a call to a destination. It can be left blank, be set from 1-16,776,415, or set to" & vbCrLf &
            "16,777,215 for All Call."
        ToolTip1.SetToolTip(rtbDMR_DestID, toolTipMessage)

        toolTipMessage = "Unit ID (this unit)- can be used to identify the Callbox in an DMR System, and" & vbCrLf &
            "also as the caller's ID for receiving an Individual Call or making a Voice Call." & vbCrLf &
            "It can be set from 1 to 16776415."
        ToolTip1.SetToolTip(rtbGenUnitID, toolTipMessage)

        toolTipMessage = "Allows customer name, ID number or unit ID number up to 35 charaters " & vbCrLf &
            "to be stored in the radio memory. This is only displayed in this programmer."
        ToolTip1.SetToolTip(rtbCustID, toolTipMessage)

        ' The limits come from the radio data's read-only RADFRQL/RADFRQH and show six decimals.
        ' For example, 450.5 becomes "450.500000".
        toolTipMessage = "Enter a receive frequency into this data field. Frequency" & vbCrLf &
            "limits are " & Format(Types.RadioData.ReadOnlys.RADFRQL, "###.000000") & " to " & Format(Types.RadioData.ReadOnlys.RADFRQH, "###.000000") & " MHz"
        ToolTip1.SetToolTip(rtbRxFreq, toolTipMessage)

        toolTipMessage = "Enter a transmit frequency into this data field. Frequency" & vbCrLf &
            "limits are " & Format(Types.RadioData.ReadOnlys.RADFRQL, "###.000000") & " to " & Format(Types.RadioData.ReadOnlys.RADFRQH, "###.000000") & " MHz"
        ToolTip1.SetToolTip(rtbTxFreq, toolTipMessage)

        toolTipMessage = "Enter alphanumeric text up to 8 characters to be sent as a" & vbCrLf &
            "Morse Code ID. This is sent as a non-DMR message, using" & vbCrLf &
            "a Morse-code tone."
        ToolTip1.SetToolTip(rtbMorseCodeID, toolTipMessage)

        toolTipMessage = "Analog CW Morse Code Interval Timer. It can be set from" & vbCrLf &
            "0 to 34 minutes in 1 minute increments."
        ToolTip1.SetToolTip(rtbIDTXInterval, toolTipMessage)

        toolTipMessage = "TX Time Out Timer: The Time-Out Timer (TOT) is the duration that the radio can continuously" & vbCrLf &
                        "transmit before transmission is automatically terminated. It can be set from  " & ParseFieldMinMax2(rtbTXTimeOutTimer.Tag) & " min."
        ToolTip1.SetToolTip(rtbTXTimeOutTimer, toolTipMessage)

        toolTipMessage = "Enables the DMR voice message alerting users to a low battery condition."
        ToolTip1.SetToolTip(chkVoiceMsgs, toolTipMessage)

        toolTipMessage = "Records the DMR Voice message."
        ToolTip1.SetToolTip(cmdRecordVoiceMsg, toolTipMessage)

        toolTipMessage = "Color Code- The repeater can be programmed for a unique Color Code that will be used" & vbCrLf &
            "to mute unwanted communications, and provide the user smoother communications."
        ToolTip1.SetToolTip(cmb_ColorCode, toolTipMessage)

        toolTipMessage = "Switch between Analog and DMR 1031 Mode."
        ToolTip1.SetToolTip(btnAlignmentMode, toolTipMessage)

        ' Range tooltips are built by ParseFieldMinMax2 from each control's Tag, so changing a Tag
        ' changes the text shown.
        ToolTip1.SetToolTip(rtbTXFreqTrim, ParseFieldMinMax2(rtbTXFreqTrim.Tag))
        ToolTip1.SetToolTip(rtbRXFreqTrim, ParseFieldMinMax2(rtbRXFreqTrim.Tag))
        ToolTip1.SetToolTip(rtbPwrTblPot, ParseFieldMinMax2(rtbPwrTblPot.Tag))
        ToolTip1.SetToolTip(rtbLowPwrTblPot, ParseFieldMinMax2(rtbLowPwrTblPot.Tag))
        ToolTip1.SetToolTip(rtbDev, ParseFieldMinMax2(rtbDev.Tag))
        ToolTip1.SetToolTip(rtbMODBAL, ParseFieldMinMax2(rtbMODBAL.Tag))
        ToolTip1.SetToolTip(rtbADEVH1, ParseFieldMinMax2(rtbADEVH1.Tag))
        ToolTip1.SetToolTip(rtbABALH, ParseFieldMinMax2(rtbABALH.Tag))
        ToolTip1.SetToolTip(rtbADEVL1, ParseFieldMinMax2(rtbADEVL1.Tag))
        ToolTip1.SetToolTip(rtbABALL1, ParseFieldMinMax2(rtbABALL1.Tag))
        ToolTip1.SetToolTip(rtbSQoff, ParseFieldMinMax2(rtbSQoff.Tag))
        ToolTip1.SetToolTip(rtbSQon, ParseFieldMinMax2(rtbSQon.Tag))

        toolTipMessage = "Set the Carrier Detect on Calibration."
        ToolTip1.SetToolTip(btCD_CAL_HI, toolTipMessage)

        toolTipMessage = "Set the Carrier Detect off Calibration."
        ToolTip1.SetToolTip(btCD_CAL_LOW, toolTipMessage)

        ToolTip1.SetToolTip(rtbIF_trim, ParseFieldMinMax2(rtbIF_trim.Tag))
        ToolTip1.SetToolTip(rtbMorseCodeTrim, ParseFieldMinMax2(rtbMorseCodeTrim.Tag))

        toolTipMessage = "This sets the duration of time that the repeater reserves the channel after the" & vbCrLf &
                        "end of a private or group call transmission. During this time, only the private" & vbCrLf &
                        "or members of the Group that the channel is reserved for can transmit. This produces" & vbCrLf &
                        "smoother conversation. It can be set from " & ParseFieldMinMax2(rtbCallHangTime.Tag) & " mS"
        ToolTip1.SetToolTip(rtbCallHangTime, toolTipMessage)


        toolTipMessage = "Repeater Hangtime is the duration that repeater remains transmitting after last call is" & vbCrLf &
                        "ended. If the repeater hangtime timeouts, the repeater will go into standby mode. If" & vbCrLf &
                        "next call comes in before the repeater hangtime timeouts, the repeater will continue" & vbCrLf &
                        "operation normally. It can be set from " & ParseFieldMinMax2(rtbRepeaterHangTime.Tag) & " mS"
        ToolTip1.SetToolTip(rtbRepeaterHangTime, toolTipMessage)

        ' SetToolTip replaces any earlier text on the same control, so this call sets the text
        ' rtbTXFreqTrim ends with.
        ToolTip1.SetToolTip(rtbTXFreqTrim, ParseFieldMinMax2(rtbTXFreqTrim.Tag))
    End Sub

    Public Sub StartThread()
        ' The handler is attached before the thread starts, so a FoundUSB raised early in
        ' FindPorts is still caught.
        Dim detectUsb1 As New DetectUSB
        AddHandler detectUsb1.FoundUSB, AddressOf FoundUSBEventHandler
        Thread = New System.Threading.Thread(AddressOf detectUsb1.FindPorts)
        Thread.Start()
    End Sub
    Public Sub FoundUSBEventHandler()
        ' BeginInvoke queues EnableMenus_wComm on the form's UI thread and returns at once, so the
        ' search thread does not wait on the UI. It needs the form's handle to exist, which is
        ' already the case when StartThread is called from Load.
        BeginInvoke(New Action(AddressOf EnableMenus_wComm))
    End Sub


End Class
