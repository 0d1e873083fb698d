' Filters keystrokes for the form's numeric and text entry fields and commits a field's value when
' Enter is pressed, all through one KeyPress handler that branches on the sending control's name.
' Most fields accept only digits, restore the form-level OldValue on Esc, and on Enter hand the
' field to rtb_Leave, EnterFreq or the serial-number button. The two frequency-limit fields and
' the two rtbAFreq fields instead build a write command themselves and pass it to
' SendCommandToRadio. OldValue is state shared with other handlers: a commit refreshes it, and Esc
' puts it back into the field.
Imports System.IO.Ports
Imports System.Management
Imports System.Threading.Thread


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sender is typed Object, so Name, Text and MaxLength are resolved late-bound at run time. The
    ''' branch is chosen by comparing the control's Name string, so renaming a control silently
    ''' moves it into the Case Else branch.
    ''' </summary>
    Private Sub rtb_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbCustID.KeyPress, rtbGenUnitID.KeyPress, rtbDMR_DestID.KeyPress, rtbTxFreq.KeyPress, rtbRxFreq.KeyPress, rtbAFreqLow.KeyPress, rtbAFreqHigh.KeyPress, rtbSerNumb.KeyPress, rtbMorseCodeID.KeyPress, rtbIDTXInterval.KeyPress, rtbTXTimeOutTimer.KeyPress, rtbCallHangTime.KeyPress, rtbRepeaterHangTime.KeyPress, rtbRXFreqTrim.KeyPress, rtbTXFreqTrim.KeyPress, rtbFREQLOWLIM.KeyPress, rtbFREQHILIM.KeyPress, rtbIF_trim.KeyPress, rtbDev.KeyPress, rtbADEVH1.KeyPress, rtbADEVL1.KeyPress, rtbABALL1.KeyPress, rtbMorseCodeTrim.KeyPress, rtbMODBAL.KeyPress, rtbABALH.KeyPress, rtbSQoff.KeyPress, rtbSQon.KeyPress, rtbLowPwrTblPot.KeyPress, rtbPwrTblPot.KeyPress
        ' Byte0 to Byte3 hold the four 8-bit pieces of a frequency limit, and are only filled on
        ' Enter in the two limit branches.
        Dim Byte0 As Integer, Byte1 As Integer, Byte2 As Integer, Byte3 As Integer
        Dim FreqLimit As Double
        Dim newText As String
        Dim KeyAscii As Short
        Dim tmp As String

        ' Six handled controls have no case of their own and fall to Case Else: rtbCallHangTime,
        ' rtbRepeaterHangTime, rtbSQoff, rtbSQon, rtbLowPwrTblPot and rtbPwrTblPot.
        Select Case sender.name
            Case "rtbFREQLOWLIM"
                Select Case e.KeyChar
                    ' A typed space is swapped for Chr(0) instead of being inserted as a space.
                    Case " " : e.KeyChar = Chr(0)
                    Case Chr(27)
                        e.KeyChar = Chr(0)   'Esc Key
                        ' Esc discards the edit by putting back the last committed text kept in
                        ' OldValue.
                        sender.Text = OldValue
                    ' Backspace has an empty case so it reaches the box unchanged; the "-" case
                    ' below does the same for minus. Every other non-digit is rejected by Case
                    ' Else.
                    Case Chr(8)
                    Case Chr(13) 'ENTER
                        e.Handled = True
                        ' Enter with only a line break in the box is treated as zero, so Val and
                        ' the byte split below get a number.
                        If sender.text = Chr(13) Or sender.text = Chr(10) Then
                            sender.text = "0"
                        End If
                        e.KeyChar = Chr(0)      'remove character
                        sender.MaxLength = MyLength  'set for when character gets deleted
                        ' Val reads the leading numeric part of the text and gives 0 when there is
                        ' none. The formatted result is written back before the bytes are derived,
                        ' so the radio gets the value the user now sees.
                        newText = formattedString2(Val(sender.text), 9)
                        sender.text = newText
                        OldValue = newText
                        ' FreqLimit is re-read from the reformatted text, not from the raw input.
                        FreqLimit = Val(sender.Text)

                        ' Splits the value into four bytes, most significant in Byte3 and least
                        ' in Byte0. For example, 145000000 gives Byte3=8, Byte2=164, Byte1=134,
                        ' Byte0=64.
                        Byte3 = Fix(FreqLimit / 16777216.0#)
                        Byte2 = Fix((FreqLimit - (Byte3 * 16777216)) / 65536.0#)
                        Byte1 = Fix((FreqLimit - (Byte3 * 16777216) - (Byte2 * 65536)) / 256.0#)
                        Byte0 = Fix(FreqLimit - (Byte3 * 16777216) - (Byte2 * 65536) - (Byte1 * 256))

                        ' The bytes go out least significant first (Byte0, Byte1, Byte2, Byte3).
                        ' The low limit is at 16 and the high limit at 20, four apart to match the
                        ' four bytes written.
                        tmp = cmd_Set_Write & formattedHexint(u32FreqLoLimit, 4) & formattedHex(Byte0, 2) & formattedHex(Byte1, 2) & formattedHex(Byte2, 2) & formattedHex(Byte3, 2)
                        ' The command is the write prefix, the location from formattedHexint, and
                        ' then four two-character fields.
                        SendCommandToRadio(tmp, 12, Echo, 5000)
                        Cursor = System.Windows.Forms.Cursors.Default
                    Case "-"
                    Case Else
                        ' Keys marked handled are not inserted, so only digits reach the box.
                        If Not Char.IsDigit(e.KeyChar) Then
                            e.Handled = True
                        End If
                End Select
                ' This reset runs after every key in this field, not only after a send.
                Cursor = System.Windows.Forms.Cursors.Default

            Case "rtbFREQHILIM"
                Select Case e.KeyChar
                    Case " " : e.KeyChar = Chr(0)
                    Case Chr(27)
                        e.KeyChar = Chr(0)   'Esc Key
                        sender.Text = OldValue
                    Case Chr(8)
                    Case Chr(13) 'ENTER
                        e.Handled = True
                        If sender.text = Chr(13) Or sender.text = Chr(10) Then
                            sender.text = "0"
                        End If
                        e.KeyChar = Chr(0)      'remove character
                        sender.MaxLength = MyLength  'set for when character gets deleted
                        newText = formattedString2(Val(sender.text), 9)
                        sender.text = newText
                        OldValue = newText
                        FreqLimit = Val(sender.Text)

                        ' Same split as the low limit: Fix truncates each quotient, and each byte
                        ' is what is left after removing the higher bytes' share.
                        Byte3 = Fix(FreqLimit / 16777216.0#)
                        Byte2 = Fix((FreqLimit - (Byte3 * 16777216)) / 65536.0#)
                        Byte1 = Fix((FreqLimit - (Byte3 * 16777216) - (Byte2 * 65536)) / 256.0#)
                        Byte0 = Fix(FreqLimit - (Byte3 * 16777216) - (Byte2 * 65536) - (Byte1 * 256))

                        ' Same layout as the low-limit command but aimed at u32FreqHiLimit.
                        tmp = cmd_Set_Write & formattedHexint(u32FreqHiLimit, 4) & formattedHex(Byte0, 2) & formattedHex(Byte1, 2) & formattedHex(Byte2, 2) & formattedHex(Byte3, 2)
                        SendCommandToRadio(tmp, 12, Echo, 5000)
                        Cursor = System.Windows.Forms.Cursors.Default
                    Case "-"
                    Case Else
                        If Not Char.IsDigit(e.KeyChar) Then
                            e.Handled = True
                        End If
                End Select
                Cursor = System.Windows.Forms.Cursors.Default

            Case "rtbAFreqLow"
                Select Case e.KeyChar
                    Case " " : e.KeyChar = Chr(0)
                    Case Chr(27)
                        e.KeyChar = Chr(0)   'Esc Key
                        sender.Text = OldValue
                    Case Chr(8)
                    Case Chr(13) 'ENTER
                        e.Handled = True
                        If sender.text = Chr(13) Or sender.text = Chr(10) Then
                            sender.text = "0"
                        End If
                        e.KeyChar = Chr(0)      'remove character
                        sender.MaxLength = MyLength  'set for when character gets deleted
                        ' Here the value is sent as text characters, not as binary bytes.
                        newText = formattedString2(Val(sender.text), 3)
                        sender.text = newText
                        OldValue = newText
                        ' Asc takes the character codes of the first three characters of newText.
                        ' For "123" these are 49, 50 and 51, each formatted into its own
                        ' two-character field. Mid gives an empty string past the end of newText,
                        ' so this needs newText to be at least three characters long.
                        tmp = cmd_Set_Write & formattedHexint(s8aAutoLo, 4) & formattedHex(Asc(Mid(newText, 1, 1)), 2) & formattedHex(Asc(Mid(newText, 2, 1)), 2) & formattedHex(Asc(Mid(newText, 3, 1)), 2)
                        SendCommandToRadio(tmp, 12, Echo, 5000)
                        Cursor = System.Windows.Forms.Cursors.Default
                        OldValue = sender.text
                    Case "-"
                    Case Else
                        If Not Char.IsDigit(e.KeyChar) Then
                            e.Handled = True
                        End If
                End Select
                Cursor = System.Windows.Forms.Cursors.Default

            Case "rtbAFreqHigh"
                Select Case e.KeyChar
                    Case " " : e.KeyChar = Chr(0)
                    Case Chr(27)
                        e.KeyChar = Chr(0)   'Esc Key
                        sender.Text = OldValue
                    Case Chr(8)
                    Case Chr(13) 'ENTER
                        e.Handled = True
                        If sender.text = Chr(13) Or sender.text = Chr(10) Then
                            sender.text = "0"
                        End If
                        e.KeyChar = Chr(0)      'remove character
                        sender.MaxLength = MyLength  'set for when character gets deleted
                        newText = formattedString2(Val(sender.text), 3)
                        sender.text = newText
                        OldValue = newText
                        ' Mirror of the rtbAFreqLow branch, writing the same three character codes
                        ' to s8aAutoHi.
                        tmp = cmd_Set_Write & formattedHexint(s8aAutoHi, 4) & formattedHex(Asc(Mid(newText, 1, 1)), 2) & formattedHex(Asc(Mid(newText, 2, 1)), 2) & formattedHex(Asc(Mid(newText, 3, 1)), 2)
                        SendCommandToRadio(tmp, 12, Echo, 5000)
                        Cursor = System.Windows.Forms.Cursors.Default
                        OldValue = sender.text

                    Case "-"
                    Case Else
                        If Not Char.IsDigit(e.KeyChar) Then
                            e.Handled = True
                        End If
                End Select
                Cursor = System.Windows.Forms.Cursors.Default

            Case "rtbSerNumb"
                ' Only Enter is intercepted here: it presses cmdProgSerNumb, and every other key
                ' reaches the box with no filtering.
                If e.KeyChar = Chr(13) Then 'ENTER
                    e.Handled = True
                    cmdProgSerNumb.PerformClick()
                    e.KeyChar = Chr(0)      'remove character
                    sender.MaxLength = MyLength  'set for when character gets deleted
                End If
            ' On Enter these fields commit through rtb_Leave, the same path as leaving the box.
            Case "rtbDev", "rtbMODBAL", "rtbADEVH1", "rtbADEVL1", "rtbABALH", "rtbABALL1", "rtbMorseCodeTrim"
                Select Case e.KeyChar
                    Case " " : e.KeyChar = Chr(0)
                    Case Chr(27)
                        e.KeyChar = Chr(0)   'Esc Key
                        sender.Text = OldValue
                    Case Chr(8)
                    Case Chr(13) 'ENTER
                        e.Handled = True
                        If sender.text = Chr(13) Or sender.text = Chr(10) Then
                            sender.text = "0"
                        End If
                        e.KeyChar = Chr(0)      'remove character
                        sender.MaxLength = MyLength  'set for when character gets deleted
                        ' rtb_Leave runs before OldValue is refreshed, so OldValue takes whatever
                        ' text rtb_Leave leaves in the box.
                        rtb_Leave(sender, New System.EventArgs())
                        OldValue = (sender.text)
                    Case "-"
                    Case Else
                        If Not Char.IsDigit(e.KeyChar) Then
                            e.Handled = True
                        End If
                End Select
                Cursor = System.Windows.Forms.Cursors.Default
            ' These trim fields use Char.IsNumber, which also accepts Unicode numeric characters
            ' such as superscript digits that Char.IsDigit rejects.
            Case "rtbTXFreqTrim", "rtbRXFreqTrim", "rtbIF_trim"
                Select Case e.KeyChar
                    Case " " : e.KeyChar = Chr(0)
                    Case Chr(27)
                        e.KeyChar = Chr(0)   'Esc Key
                        sender.Text = OldValue
                    Case Chr(8)
                    Case Chr(13) 'ENTER
                        e.Handled = True
                        If sender.text = Chr(13) Or sender.text = Chr(10) Then
                            sender.text = "0"
                        End If
                        e.KeyChar = Chr(0)      'remove character
                        sender.MaxLength = MyLength  'set for when character gets deleted
                        rtb_Leave(sender, New System.EventArgs())
                        OldValue = (sender.text)
                    Case "-"
                    Case Else
                        If Not Char.IsNumber(e.KeyChar) Then
                            e.Handled = True
                        End If
                End Select
                Cursor = System.Windows.Forms.Cursors.Default
            ' With no space or minus case, both keys reach Case Else and are rejected as
            ' non-digits.
            Case "rtbTXTimeOutTimer", "rtbIDTXInterval"
                Select Case e.KeyChar
                    Case Chr(8)
                    Case Chr(27)
                        ' Unlike the earlier branches, Esc here restores the text but leaves
                        ' e.KeyChar unchanged.
                        sender.text = OldValue    'restore old
                    Case Chr(13) 'ENTER
                        e.Handled = True
                        If sender.text = Chr(13) Or sender.text = Chr(10) Then
                            sender.text = "0"
                        End If
                        e.KeyChar = Chr(0)      'remove character
                        sender.MaxLength = MyLength  'set for when character gets deleted
                        rtb_Leave(sender, New System.EventArgs())
                        OldValue = (sender.text)
                    Case Else
                        If Not Char.IsDigit(e.KeyChar) Then
                            e.Handled = True
                        End If
                End Select
            ' The Morse identifier accepts letters and digits, not only digits.
            Case "rtbMorseCodeID"
                Select Case e.KeyChar
                    Case Chr(8)
                    Case Chr(27)
                        sender.text = OldValue    'restore old
                    Case Chr(13) 'ENTER
                        e.Handled = True
                        If sender.text = Chr(13) Or sender.text = Chr(10) Then
                            sender.text = "0"
                        End If
                        e.KeyChar = Chr(0)      'remove character
                        sender.MaxLength = MyLength  'set for when character gets deleted
                        rtb_Leave(sender, New System.EventArgs())
                        OldValue = (sender.text)
                    Case Else
                        ' UCase folds a lowercase letter to uppercase first, so "k" is stored as
                        ' "K" and then passes the InStr test. InStr returns 0 for any character
                        ' outside A–Z and 0–9, and such a key is dropped.
                        e.KeyChar = UCase(e.KeyChar)
                        If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789", e.KeyChar) = 0 Then
                            e.Handled = True
                        End If
                End Select
            ' The customer ID has no key filtering and no Esc handling, and Enter does not refresh
            ' OldValue. It is also the one field left out of the centring at the end.
            Case "rtbCustID"
                Select Case e.KeyChar
                    Case Chr(13) 'ENTER
                        e.Handled = True
                        e.KeyChar = Chr(0)      'remove character
                        sender.MaxLength = MyLength  'set for when character gets deleted
                        rtb_Leave(sender, New System.EventArgs())
                End Select
            Case "rtbGenUnitID"
                Select Case e.KeyChar
                    Case Chr(8)
                    Case Chr(27)
                        sender.text = OldValue    'restore old
                    Case Chr(13) 'ENTER
                        e.Handled = True
                        If sender.text = Chr(13) Or sender.text = Chr(10) Then
                            sender.text = "0"
                        End If
                        e.KeyChar = Chr(0)      'remove character
                        sender.MaxLength = MyLength  'set for when character gets deleted
                        rtb_Leave(sender, New System.EventArgs())
                        OldValue = (sender.text)
                    Case Else
                        If Not Char.IsDigit(e.KeyChar) Then
                            e.Handled = True
                        End If
                End Select
            ' Frequency entry is delegated to EnterFreq, passing the event, -1 and the box.
            Case "rtbTxFreq", "rtbRxFreq"


                ' The key code is captured before EnterFreq runs. e.KeyChar is then rebuilt from
                ' it, so only Enter ends up replaced by Chr(0) and marked handled; every other key
                ' goes back to its original character.
                KeyAscii = Asc(e.KeyChar)
                EnterFreq(e, -1, sender)
                If KeyAscii = 13 Then KeyAscii = 0
                e.KeyChar = Chr(KeyAscii)

                If KeyAscii = 0 Then e.Handled = True

            Case "rtbDMR_DestID"
                Select Case e.KeyChar
                    Case Chr(8)
                    Case Chr(27)
                        sender.text = OldValue    'restore old
                    ' A space clears the whole field instead of inserting a space.
                    Case " "
                        sender.text = ""
                        e.KeyChar = Chr(0)
                    Case Chr(13) 'ENTER
                        e.Handled = True
                        If sender.text = Chr(13) Or sender.text = Chr(10) Then
                            sender.text = "0"
                        End If
                        e.KeyChar = Chr(0)      'remove character
                        sender.MaxLength = MyLength  'set for when character gets deleted
                        ' Enter commits through rtb_Leave here but does not refresh OldValue, so a
                        ' later Esc restores whatever OldValue held before.
                        rtb_Leave(sender, New System.EventArgs())
                    Case Else
                        If Not Char.IsDigit(e.KeyChar) Then
                            e.Handled = True
                        End If
                End Select
            ' Default rule for the remaining fields: digits and Backspace pass, Esc restores
            ' OldValue, and Enter commits through rtb_Leave and then refreshes OldValue.
            Case Else
                Select Case e.KeyChar
                    Case Chr(8)
                    Case Chr(27)
                        sender.text = OldValue    'restore old
                    Case Chr(13) 'ENTER
                        e.Handled = True
                        If sender.text = Chr(13) Or sender.text = Chr(10) Then
                            sender.text = "0"
                        End If
                        e.KeyChar = Chr(0)      'remove character
                        sender.MaxLength = MyLength  'set for when character gets deleted
                        rtb_Leave(sender, New System.EventArgs())
                        OldValue = (sender.text)
                    Case Else
                        If Not Char.IsDigit(e.KeyChar) Then
                            e.Handled = True
                        End If

                End Select
        End Select
        ' After every key, the current paragraph's text in each box except the customer ID is
        ' centred.
        If sender.name <> "rtbCustID" Then
            sender.SelectionAlignment = HorizontalAlignment.Center  'center text
        End If

    End Sub
End Class
