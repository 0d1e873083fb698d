' Each function checks a rich-text box's value against its limits with CompareMinMax. If the value
' passes, the function stores it in RadioData, moves the matching scroll bar, sends the radio a
' set command with the value formatted by formattedHexint, and returns True. If it fails, the text
' goes back to the shared OldValue field. The two deviation handlers also parse a figure from the
' radio's reply in Echo and show it in rtbDev and the summary label. Every handler ends by
' restoring an emptied box from OldValue and centring its text.
Option Strict Off
Imports System.IO.Ports

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when CompareMinMax accepts the text. Because sender is typed Object, its
    ''' Text and SelectionAlignment are late-bound, which Option Strict Off allows.
    ''' </summary>
    Public Function check_rtbADEVL1(ByRef sender As Object) As Boolean
        Dim Response As Boolean = False
        Dim I As String
        Dim Parameter As Double
        If CompareMinMax(sender) = True Then
            RadioData.FreqInfo.AutoDevLow = CInt(Val(sender.Text))
            hsADEVL1.Value = RadioData.FreqInfo.AutoDevLow
            I = cmd_Set_Tx_auto_low_deviation + formattedHexint(CInt(sender.Text), 2)
            Call SendCommandToRadio(I, 12, Echo, 5000)
            ' Mid is 1-based, so this reads the 11th and 12th characters of the reply left in
            ' Echo. A shorter reply gives fewer characters to parse.
            Parameter = hex2numDbl(Mid(Echo, 11, 2))
            rtbDev.Text = CStr(Parameter)
            rtbDev.SelectionAlignment = HorizontalAlignment.Center
            lblSumCustomDev.Text = rtbDev.Text
            Response = True
            Me.Cursor = Cursors.Default
        Else
            ' Rejected input is replaced by the last accepted text kept in the form-wide OldValue.
            sender.text = OldValue
        End If

        ' This runs on both paths. An emptied box gets OldValue back unless OldValue is itself
        ' empty, in which case the summary label below shows an empty string.
        If (sender.Text = "") And (OldValue <> "") Then sender.Text = OldValue
        lblSUM_Autodevlow.Text = sender.Text
        sender.SelectionAlignment = HorizontalAlignment.Center
        Return Response

    End Function
    Public Function check_rtbADEVH1(ByRef sender As Object) As Boolean
        Dim Response As Boolean = False
        Dim I As String

        Dim Parameter As Double
        If CompareMinMax(sender) = True Then
            RadioData.FreqInfo.AutoDevHigh = CInt(Val(sender.Text))
            hsADEVH1.Value = RadioData.FreqInfo.AutoDevHigh
            ' The command is the prefix constant followed by the value passed through
            ' formattedHexint with width 2.
            I = cmd_Set_Tx_auto_high_deviation + formattedHexint(CInt(sender.Text), 2)
            Call SendCommandToRadio(I, 12, Echo, 5000)
            Parameter = hex2numDbl(Mid(Echo, 11, 2))
            rtbDev.Text = CStr(Parameter)
            rtbDev.SelectionAlignment = HorizontalAlignment.Center
            lblSumCustomDev.Text = rtbDev.Text
            Response = True
            Me.Cursor = Cursors.Default

        Else
            sender.text = OldValue
        End If
        If (sender.Text = "") And (OldValue <> "") Then sender.Text = OldValue
        lblSUM_AutoDevHigh.Text = sender.Text
        sender.SelectionAlignment = HorizontalAlignment.Center
        Return Response
    End Function
    Public Function check_rtbMorseCodeTrim(ByRef sender As Object) As Boolean
        Dim Response As Boolean = False
        Dim I As String
        Dim Parameter As Integer
        If CompareMinMax(sender) Then
            ' Val followed by CInt normalizes the text. For example, "12abc" gives 12, and " 7.6"
            ' gives 8 because CInt rounds. The cleaned number is written back to the box.
            Parameter = CInt(Val(sender.text))
            sender.text = Parameter.ToString
            ' Updating OldValue here means a later rejection reverts to this accepted value. The
            ' deviation handlers above do not update it.
            OldValue = sender.text
            RadioData.FeaturesAndOptions.MorseCodeTrim = Parameter
            hsMorseCodeTrim.Value = CInt(Val(sender.Text))
            I = cmd_Set_CWid_trim + formattedHexint(CInt(RadioData.FeaturesAndOptions.MorseCodeTrim), 2)
            Call SendCommandToRadio(I, 12, Echo, 5000)
            Response = True
        Else
            sender.text = OldValue
        End If
        If (sender.Text = "") And (OldValue <> "") Then sender.Text = OldValue

        sender.SelectionAlignment = HorizontalAlignment.Center
        Return Response
    End Function
    Public Function check_rtbIF_trim(ByRef sender As Object) As Boolean
        Dim Response As Boolean = False
        Dim I As String
        Dim Parameter As Integer

        If CompareMinMax(sender) Then
            Parameter = CInt(Val(sender.Text))
            sender.text = Parameter.ToString
            OldValue = sender.text
            ' IFTrim holds the displayed value plus 128, so -5 is stored as 123, and that offset
            ' value is what gets sent. The scroll bar still takes the un-offset value.
            RadioData.FeaturesAndOptions.IFTrim = Parameter + 128
            hsIFtrim.Value = CInt(Val(sender.Text))
            I = cmd_Set_2LO_trim + formattedHexint(CInt(RadioData.FeaturesAndOptions.IFTrim), 2)
            Call SendCommandToRadio(I, 12, Echo, 5000)
            Response = True
        Else
            sender.text = OldValue
        End If
        If (sender.Text = "") And (OldValue <> "") Then sender.Text = OldValue
        lblSUM_IFtrim.Text = sender.Text
        sender.SelectionAlignment = HorizontalAlignment.Center
        Return Response
    End Function
    Public Function check_rtbLowPwrTblPot(ByRef sender As Object) As Boolean
        Dim Response As Boolean = False
        Dim I As String

        If CompareMinMax(sender) = True Then
            ' WinForms throws ArgumentOutOfRangeException if this value lies outside the scroll
            ' bar's Minimum to Maximum range.
            hsLowPwrTblPot.Value = CInt(Val(sender.text))
            Me.Cursor = Cursors.WaitCursor
            sender.SelectionAlignment = HorizontalAlignment.Center
            ' The stored power is read back from the scroll bar rather than parsed again from the
            ' text.
            RadioData.FeaturesAndOptions.Low_TX_Power = hsLowPwrTblPot.Value
            rtbLowPwrTblPot.SelectionAlignment = HorizontalAlignment.Center
            lblSUM_TxPower.Text = rtbLowPwrTblPot.Text
            Me.Cursor = Cursors.WaitCursor
            ' The value sent is taken from rtbLowPwrTblPot.Text, not from sender.
            I = cmd_Set_Low_Pwr_Pot + formattedHexint(rtbLowPwrTblPot.Text, 2)
            Call SendCommandToRadio(I, 12, Echo, 5000)
            Response = True
            Me.Cursor = Cursors.Default
        Else
            sender.text = OldValue
        End If
        If (sender.Text = "") And (OldValue <> "") Then sender.Text = OldValue
        sender.SelectionAlignment = HorizontalAlignment.Center
        Return Response
    End Function
    Public Function check_rtbPwrTblPot(ByRef sender As Object) As Boolean
        Dim Response As Boolean = False
        Dim I As String

        If CompareMinMax(sender) = True Then
            hsPwrTblPot.Value = CInt(Val(sender.text))
            Me.Cursor = Cursors.WaitCursor
            sender.SelectionAlignment = HorizontalAlignment.Center

            RadioData.FeaturesAndOptions.TX_Power = hsPwrTblPot.Value
            sender.SelectionAlignment = HorizontalAlignment.Center
            ' This handler and the low-power one both write lblSUM_TxPower, so the label shows
            ' whichever power setting was accepted last.
            lblSUM_TxPower.Text = sender.Text
            Me.Cursor = Cursors.WaitCursor
            I = cmd_Set_Pwr_Pot + formattedHexint(CInt(sender.Text), 2)
            ' The wait cursor set above stays on for the whole send and is reset to Default only
            ' after SendCommandToRadio returns.
            Call SendCommandToRadio(I, 12, Echo, 5000)
            Me.Cursor = Cursors.Default
            Response = True
        Else
            sender.text = OldValue
        End If
        If (sender.Text = "") And (OldValue <> "") Then sender.Text = OldValue

        sender.SelectionAlignment = HorizontalAlignment.Center
        Return Response
    End Function

End Class
