' Handles the DMR call-type selector, the voice-message buttons and the load-defaults menu item on
' the main form. The call-type handler keeps the destination ID box in step with
' RadioData.DMRPrefs. Index 0 fixes the ID at 16777215 and locks the box. Indexes 1 and 2 restore
' a saved non-zero ID. The ID and a 0 or 1 call type are then written back. Radio commands go
' through SendCommandToRadio, which is passed Echo.
Imports System.Text.RegularExpressions
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Media

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Private savedValue As Short

    Private Sub cmbDMR_CallType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDMR_CallType.SelectedIndexChanged


        ' Skipped while form data is loading, so that filling the controls neither rewrites
        ' DMRPrefs nor shows the warning.
        If LoadingFormData Then Return

        If cmbDMR_CallType.SelectedIndex = 0 Then
            rtbDMR_DestID.Enabled = False
            rtbDMR_DestID.Text = "16777215"
        ElseIf cmbDMR_CallType.SelectedIndex = 1 Then
            rtbDMR_DestID.Enabled = True

            If rtbDMR_DestID.Text = "" Or rtbDMR_DestID.Text = "0" Then
                rtbDMR_DestID.Text = RadioData.DMRPrefs.DestID
                ' If the saved preference is also "0", the box falls back to "1", so indexes 1 and
                ' 2 never end with a zero ID.
                If rtbDMR_DestID.Text = "0" Then rtbDMR_DestID.Text = "1"
            End If
        ElseIf cmbDMR_CallType.SelectedIndex = 2 Then
            rtbDMR_DestID.Enabled = True

            If rtbDMR_DestID.Text = "" Or rtbDMR_DestID.Text = "0" Then
                rtbDMR_DestID.Text = RadioData.DMRPrefs.DestID
                If rtbDMR_DestID.Text = "0" Then rtbDMR_DestID.Text = "1"
            End If
        End If
        rtbDMR_DestID.SelectionAlignment = HorizontalAlignment.Center
        ' Only warns: the ID is still saved below.
        If cmbDMR_CallType.SelectedIndex = 2 And rtbDMR_DestID.Text = "16777215" Then
            MsgBox("This setting is NOT recommended. Some radio manufactures do not support an All Call (16777215) with a Call Type of individual. It is highly recommended to change the Call Type to Group or change the Destination ID away from All Call (16777215).")
        End If

        RadioData.DMRPrefs.DestID = rtbDMR_DestID.Text
        ' Indexes 0 and 1 both store 0, and any other index stores 1. For example, index 2 gives
        ' CallType 1.
        Select Case cmbDMR_CallType.SelectedIndex
            Case 0
                RadioData.DMRPrefs.CallType = 0
            Case 1
                RadioData.DMRPrefs.CallType = 0
            Case Else
                RadioData.DMRPrefs.CallType = 1
        End Select
    End Sub

    Enum WM_DEVICECHANGE_WPPARAMS
        DBT_CONFIGCHANGECANCELED = &H19
        DBT_CONFIGCHANGED = &H18
        DBT_CLOSE = &H10
        DBT_CUSTOMEVENT = &H8006
        DBT_DEVICEARRIVAL = &H8000
        DBT_DEVICEQUERYREMOVE = &H8001
        DBT_DEVICEQUERYREMOVEFAILED = &H8002
        DBT_DEVICEREMOVECOMPLETE = &H8004
        DBT_DEVICEREMOVEPENDING = &H8003
        DBT_DEVICETYPESPECIFIC = &H8005
        DBT_DEVNODES_CHANGED = &H7
        DBT_QUERYCHANGECONFIG = &H17
        DBT_USERDEFINED = &HFFFF
    End Enum

    Private Sub cmdPlayVoiceMsg_Click(sender As Object, e As EventArgs) Handles cmdPlayVoiceMsg.Click
        'Play specific voice msg in radio 
        If Connected Then

            Dim cmd As String
            Dim words As Short
            ' Concatenation gives the fixed string "*6101", so this always sends the same message
            ' request.
            cmd = "*6" & "1" & "01"
            words = 9

            SendCommandToRadio(cmd, words, Echo, 5000)
            i = Len(Echo)
        Else
            MsgBox("Repeater is not ""Connected"".", vbOKOnly, "No Repeater")
        End If
    End Sub

    Private Sub cmdRecordVoiceMsg_Click(sender As Object, e As EventArgs) Handles cmdRecordVoiceMsg.Click
        diaRecPlayMsgs.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        diaRecPlayMsgs.Dispose()
    End Sub

    Private Sub LoadDefaultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadDefaultsToolStripMenuItem.Click
        ' Tests the status label's text, not the Connected flag that the play handler uses.
        If lblComStatus.Text <> "Connected" Then
            MsgBox("Repeater is not ""Connected"".", vbOKOnly, "No Repeater")
            Return
        End If

        btnLoadDefaults_Click(sender, New EventArgs)

        PingRadio()

        Dim cmd As String = cmd_Set_Reset & vbCr
        Dim words As Int16 = 0
        SendCommandToRadio(cmd, words, Echo, 5000)

        MsgBox("Finished Programming Defaults")
    End Sub

End Class
