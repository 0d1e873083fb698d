' Validation handlers for the main form's setting boxes, each taking the edited box as a
' late-bound sender. Each one asks Range.CompareMinMax whether the text is acceptable. If it is,
' the handler normalises the text, stores the value in RadioData and records it in OldValue. If
' not, it puts OldValue back in the box. OldValue is shared by every handler, so it holds the last
' text accepted in whichever box was checked most recently. Frequency trim is the only setting
' that is also sent straight to the radio.
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Main program main form"

#Region "Function to check frequency trim"

    Public Function check_rtbFreqTrim(ByRef sender As Object) As Boolean
        Dim returnVal As Boolean = False
        Dim tempStr As String
        If Range.CompareMinMax(sender) Then
            ' Converting the text to Int32 and back normalises it, so "007" becomes "7".
            Dim intVal As Int32 = sender.Text
            sender.Text = intVal.ToString()
            OldValue = sender.text()
            ' A red transmit button selects the TX trim fields; any other colour updates the RX
            ' fields. Whichever of the three radio buttons is checked decides which offset
            ' receives the value.
            If btnTransmit.BackColor = Color.Red Then
                If rbczero1.Checked Then
                    RadioData.FreqInfo.TxTrim = Val(sender.Text)
                    lblSUM_TXTrim.Text = sender.Text()
                ElseIf rbCminus1.Checked Then
                    RadioData.FreqInfo.TxCminus = Val(sender.Text)
                    lblSUM_TxCminus.Text = sender.Text()
                ElseIf rbCplus1.Checked Then
                    RadioData.FreqInfo.TxCplus = Val(sender.Text)
                    lblSUM_TxCplus.Text = sender.Text()
                End If
                ' The slider and the command run even when none of the three radio buttons is
                ' checked.
                hsTXFreq1.Value = Val(sender.Text)
                ' Adding 128 moves the signed trim into a non-negative range before it is
                ' hex-formatted. For example, a trim of -5 is sent as 123.
                tempStr = cmd_Set_Tx_trim + formattedHexint(Val(sender.Text) + 128, 2)
            Else
                If rbczero1.Checked Then
                    RadioData.FreqInfo.RxTrim = Val(sender.Text)
                    lblSUM_Rxtrim.Text = sender.Text()
                ElseIf rbCminus1.Checked Then
                    RadioData.FreqInfo.RxCminus = Val(sender.Text)
                    lblSUM_RxCminus.Text = sender.Text()
                ElseIf rbCplus1.Checked Then
                    RadioData.FreqInfo.RxCplus = Val(sender.Text)
                    lblSUM_RxCplus.Text = sender.Text()
                End If
                hsRXFreq1.Value = Val(sender.Text)
                tempStr = cmd_Set_Rx_trim + formattedHexint(Val(sender.Text) + 128, 2)
            End If
            ' The command is built in the TX or RX branch and is sent only after the value has
            ' passed the range check.
            SendCommandToRadio(tempStr, 12, Echo, 5000)
            returnVal = True
        Else
            ' A rejected trim is neither stored nor sent.
            sender.text() = OldValue
        End If
        sender.SelectionAlignment = HorizontalAlignment.Center
        Return returnVal
    End Function

#End Region

#Region "Function to check TX Timer setting"

    Public Function check_rtbTXTimeOutTimer(ByRef sender As Object) As Boolean
        Dim returnVal As Boolean = False
        ' An empty box gets the last accepted text back first; if there is none, Val reads it as
        ' 0.
        If sender.Text = "" And OldValue <> "" Then
            sender.Text = OldValue
        End If
        sender.Text = (CShort(Val(sender.Text) * 10) / (10)).ToString()
        sender.SelectionAlignment = HorizontalAlignment.Center
        If Range.CompareMinMax(sender) Then
            Dim val As Int32 = sender.Text
            sender.Text = val.ToString()
            OldValue = sender.text()
            returnVal = True
        Else
            sender.text() = OldValue
        End If
        ' A second restore covers the case where the rejected branch wrote back an empty OldValue.
        If sender.Text = "" And OldValue <> "" Then
            sender.Text = OldValue
        End If
        sender.SelectionAlignment = HorizontalAlignment.Center
        Return returnVal
    End Function

#End Region

#Region "Function to check ID Transmit Interval Setting"

    Public Function check_rtbIDTXInterval(ByRef sender As Object) As Boolean
        Dim returnVal As Boolean = False
        If sender.Text = "" And OldValue <> "" Then
            sender.Text = OldValue
        End If
        ' The same one-decimal rounding and whole-number conversion are used as for the TX
        ' timeout.
        sender.Text = (CShort(Val(sender.Text) * 10) / (10)).ToString()
        sender.SelectionAlignment = HorizontalAlignment.Center
        If Range.CompareMinMax(sender) Then
            Dim val As Int32 = sender.Text
            sender.Text = val.ToString()
            OldValue = sender.text()
            returnVal = True
        Else
            sender.text() = OldValue
        End If
        If sender.Text = "" And OldValue <> "" Then
            sender.Text = OldValue
        End If
        sender.SelectionAlignment = HorizontalAlignment.Center
        Return returnVal
    End Function

#End Region

#Region "Function to check DMR Destination ID"

    Public Function check_rtbDMR_DestID(ByRef sender As Object) As Boolean
        Dim returnVal As Boolean = False
        Dim check_blank As Object
        ' Any value other than 16777215 goes through the normal checks. The all-call value itself
        ' is never stored here, and the function returns False for it.
        If sender.text() <> "16777215" Then

            If sender.text() <> "" AndAlso Val(sender.Text = 0) <> 0 Then
                sender.Text = ""

            End If
            check_blank = sender.text()
            ' Zero, empty, or a lone line feed clears the box, stores nothing and returns False.
            If check_blank = "0" OrElse check_blank = "" OrElse check_blank = Chr(10) Then
                sender.text() = ""
            Else
                If Range.CompareMinMax(sender) Then
                    RadioData.DMRPrefs.DestID = Val(sender.Text)
                    OldValue = sender.text()
                    returnVal = True
                Else
                    sender.text() = OldValue
                End If
                ' After a rejection that leaves the box empty, the old value is restored and focus
                ' returns to the box so the user can correct it.
                If sender.Text() = "" And OldValue <> "" Then
                    sender.Text() = OldValue
                    sender.focus()
                End If
            End If
        ElseIf cmbDMR_CallType.SelectedIndex = 2 And rtbDMR_DestID.Text = "16777215" Then
            MsgBox("This setting is NOT recommended. Some radio manufactures do not support an All Call (16777215) with a Call Type of individual. It is highly recommended to change the Call Type to Group or change the Destination ID away from All Call (16777215).")
        End If
        sender.SelectionAlignment = HorizontalAlignment.Center
        Return returnVal
    End Function

#End Region

#Region "Function to check DMR Source ID"

    Public Function check_rtbGenUnitID(ByRef sender As Object) As Boolean
        Dim returnVal As Boolean = False
        If Range.CompareMinMax(sender) Then
            ' The source ID is stored as the whole-number conversion of the text, not through Val
            ' as the destination ID is.
            Dim val As Int32 = sender.Text
            sender.Text = val.ToString()
            RadioData.DMRPrefs.SUID = val
            OldValue = sender.text()
            returnVal = True
        Else
            sender.text() = OldValue
        End If
        If sender.Text = "" And OldValue <> "" Then
            sender.Text = OldValue
        End If
        sender.SelectionAlignment = HorizontalAlignment.Center
        Return returnVal
    End Function

#End Region

#Region "Function to check transmitter hangtime"

    Public Function check_rtbCallHangTime(ByRef sender As Object) As Boolean
        Dim returnVal As Boolean = False
        If Range.CompareMinMax(sender) Then
            ' Val reads only the leading numeric part of the text. The result is written back both
            ' to the box and to CallHangTime.
            Dim intVal As Int32 = Val(sender.Text)
            sender.Text = intVal.ToString()
            OldValue = sender.text()
            RadioData.DMRPrefs.CallHangTime = intVal
            returnVal = True
        Else
            sender.text() = OldValue
        End If
        ' If the box is still empty after a rejection, the previous accepted text is put back.
        If sender.Text = "" And OldValue <> "" Then
            sender.Text = OldValue
        End If
        sender.SelectionAlignment = HorizontalAlignment.Center
        Return returnVal
    End Function

#End Region

#End Region

End Class
