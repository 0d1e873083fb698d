''' <summary>
''' Dialog for recording a voice message on a connected repeater through SendCommandToRadio. Load
''' disables recording unless frmMain's status label reads "Connected", fills the help box, and
''' registers the controls with the Resizer. Record sends "*6001" and waits for serial input or
''' Cancel. Cancel sends "*6000" and closes the dialog.
''' </summary>
Public Class diaRecPlayMsgs
    Private tstr As String
    Dim rs As New Resizer

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resizer works from the controls handed to FindAllControls at the end of Load.
        rs.ResizeAllControls(Me)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        tstr = "*6000"
        ' Unlike "*6001" in btnRecordVoice_Click, this command is sent with a trailing carriage
        ' return.
        SendCommandToRadio(tstr & vbCr, 14, Echo, 5000)
        ' Setting Cancel also ends the wait loop in btnRecordVoice_Click when a recording is in
        ' progress.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnRecordVoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecordVoice.Click
        Dim X As Integer

        Me.Cursor = Cursors.WaitCursor
        ' With the control box hidden, the dialog can only be left through Cancel or incoming
        ' serial data while it waits.
        Me.ControlBox = False
        tstr = "*6001"
        SendCommandToRadio(tstr, 10, Echo, 5000)
        i = Len(Echo)

        Cancel_Button.Focus()
        ' Spins until any byte is waiting on the port or Cancel has closed the dialog; the bytes
        ' are not read here, and DoEvents keeps the dialog responsive meanwhile.
        Do
            X = frmMain.SerialPort1.BytesToRead
            Application.DoEvents()
        Loop While X <= 0 And Me.DialogResult = Windows.Forms.DialogResult.None
        Me.Cursor = Cursors.Default
        Me.Close()

    End Sub

    Private Sub diaRecPlayMsgs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the exact text "Connected" passes; on any other status the dialog still opens, but
        ' recording is disabled.
        If Not frmMain.lblComStatus.Text = "Connected" Then
            btnRecordVoice.Enabled = False
            MsgBox("Repeater is not ""Connected"". A repeater must be connected to record or play messages.", MsgBoxStyle.OkOnly, "No Repeater")
        End If

        Me.Text = "Record Low Voltage Message"

        With rtbRecordHelp
            .Clear()
            Dim rtbFont As Font
            .SelectionIndent = CInt(.SelectionHangingIndent = 0)
            rtbFont = .SelectionFont
            .SelectionIndent = 0
            .SelectionHangingIndent = 0
            .SelectedText = vbCr & "Recording the message is done with a radio programmed to be used with this repeater." & vbCr & vbCr
            .SelectedText = "To record a message:" & vbCr
            ' Indents apply only to text inserted after them, so just the numbered steps are
            ' indented and their wrapped lines hang.
            .SelectionIndent = 14
            .SelectionHangingIndent = 16
            .SelectedText = "1.  Press the ""Record Voice"" button." & vbCr
            .SelectedText = "2.  Key up your radio and say the message to be recorded." & vbCr
            .SelectedText = "3.  Un-Key your radio to stop the recording." & vbCr
            ' Puts the caret back at the start so the help text is shown from the top.
            .SelectionStart = 0
        End With

        rs.FindAllControls(Me)

    End Sub
End Class
