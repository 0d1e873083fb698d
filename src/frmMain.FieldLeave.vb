' Validates and commits what is typed into the radio-setting rich text boxes when they lose focus.
' One Leave handler dispatches on each box's AccessibleName: some fields go to a check_ routine,
' some are written straight into RadioData, frequency boxes reuse EnterFreq, limit boxes are
' reset, and the rest get a generic range check. The check_ routines follow one pattern: validate
' with Range.CompareMinMax, store into RadioData.FreqInfo, move the matching scrollbar, send a
' command to the radio and refresh a summary label. Rejected or emptied input falls back to
' OldValue.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms.Timer
Imports System.Management

Partial Friend Class frmMain
   Inherits System.Windows.Forms.Form

#Region "BEGIN Form Fields"
#End Region

   'Handles all the events that occur from focus being lost from the richtextbox objects
   Private Sub rtb_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbCustID.Leave, rtbRxFreq.Leave, rtbTxFreq.Leave, rtbMorseCodeID.Leave, rtbTXTimeOutTimer.Leave, rtbIDTXInterval.Leave, rtbLowPwrTblPot.Leave, rtbRXFreqTrim.Leave, rtbTXFreqTrim.Leave, rtbPwrTblPot.Leave, rtbADEVH1.Leave, rtbADEVL1.Leave, rtbABALL1.Leave, rtbDev.Leave, rtbMODBAL.Leave, rtbSQon.Leave, rtbSQoff.Leave, rtbMorseCodeTrim.Leave, rtbIF_trim.Leave, rtbABALH.Leave, rtbFREQLOWLIM.Leave, rtbFREQHILIM.Leave, rtbAFreqHigh.Leave, rtbAFreqLow.Leave, rtbRepeaterHangTime.Leave, rtbCallHangTime.Leave, rtbGenUnitID.Leave, rtbDMR_DestID.Leave
      ' A nonzero MyLength is applied as the MaxLength of whichever box is losing focus, before
      ' any checking; the Morse code case below is what sets MyLength.
      If MyLength Then sender.MaxLength = MyLength

      ' Dispatch uses AccessibleName rather than Name, so the destination ID box is matched by the
      ' text 'Destination ID'.
      Select Case sender.AccessibleName
         Case "rtbPwrTblPot" : check_rtbPwrTblPot(sender)
         Case "rtbLowPwrTblPot" : check_rtbLowPwrTblPot(sender)
         Case "Destination ID" : check_rtbDMR_DestID(sender)
         Case "rtbCallHangTime" : check_rtbCallHangTime(sender)
         Case "rtbRepeaterHangTime" : check_rtbRepeaterHangTime(sender)
         Case "rtbMorseCodeTrim" : check_rtbMorseCodeTrim(sender)
         Case "rtbIF_trim" : check_rtbIF_trim(sender)
         Case "rtbADEVH1" : check_rtbADEVH1(sender)
         Case "rtbADEVL1" : check_rtbADEVL1(sender)
         Case "rtbABALH" : check_rtbABALH(sender)
         Case "rtbABALL1" : check_rtbABALL1(sender)
         Case "rtbDev" : check_rtbDev(sender)
         Case "rtbMODBAL" : check_rtbMODBAL(sender)
         Case "rtbFreqTrim" : check_rtbFreqTrim(sender)
         Case "rtbTXTimeOutTimer" : check_rtbTXTimeOutTimer(sender)
         Case "rtbIDTXInterval" : check_rtbIDTXInterval(sender)
         ' The Morse ID is upper-cased and cut to 9 characters before it is stored, e.g.
         ' 'abc123defgh' becomes 'ABC123DEF'.
         Case "rtbMorseCodeID" : sender.Text = VB.Left(UCase(sender.Text), 9) : RadioData.FeaturesAndOptions.MorseCodeID = sender.Text : MyLength = sender.MaxLength
         Case "rtbCustID" : RadioData.ProductID.CustomerIDNum = RTrim(rtbCustID.Text)
         ' Frequencies reuse the Enter-key path of EnterFreq by passing a synthetic
         ' carriage-return key press, so leaving the box commits the value the same way pressing
         ' Enter would.
         Case "rtbTxFreq" : EnterFreq(New KeyPressEventArgs(VB.ChrW(13)), -1, sender)
         Case "rtbRxFreq" : EnterFreq(New KeyPressEventArgs(VB.ChrW(13)), -1, sender)
         Case "rtbGenUnitID" : check_rtbGenUnitID(sender)
         ' Limit fields are not edited here; leaving them puts back OldValue and discards any
         ' typing.
         Case "rtbFREQLOWLIM" : sender.text = OldValue
         Case "rtbFREQHILIM" : sender.text = OldValue
         Case "rtbAFreqLow" : sender.text = OldValue
         Case "rtbAFreqHigh" : sender.text = OldValue
         Case Else
            ' Generic fields: an in-range value is normalised through a byte conversion (e.g.
            ' '007' becomes '7') and becomes the new OldValue; otherwise the previous value is
            ' restored.
            If Range.CompareMinMax(sender) Then
               sender.text = CStr(CByte(sender.Text))
               OldValue = sender.text
            Else : sender.text = OldValue
            End If
            ' A cleared box reverts to OldValue when one exists, rather than keeping an empty
            ' value.
            If sender.Text = "" And OldValue <> "" Then sender.Text = OldValue
      End Select

      'leave all those params that are longer and/or have damn characters range in which I have set Center alignment for
      If sender.name <> "rtbCustID" Then sender.SelectionAlignment = HorizontalAlignment.Center

   End Sub

   ''' <summary>
   ''' On success stores the custom deviation, syncs hsCustDev, sends the set-deviation command and
   ''' returns True. Out of range it returns False with the box back at OldValue. The summary label
   ''' mirrors the final text in both cases.
   ''' </summary>
   Public Function check_rtbDev(ByRef sender) As Boolean    ' Not Dynaflash dependent.
      check_rtbDev = False
      If Range.CompareMinMax(sender) = True Then
         RadioData.FreqInfo.Ch0Dev = CInt(Val(sender.Text))
         hsCustDev.Value = RadioData.FreqInfo.Ch0Dev
         ' The value is appended to the command after conversion by formattedHexint with width 2;
         ' the radio's reply is left in Echo.
         SendCommandToRadio(cmd_Set_Tx_deviation & formattedHexint(sender.Text, 2), 12, Echo, 5000)
         Me.Cursor = Cursors.Default
         check_rtbDev = True
      Else : sender.text = OldValue
      End If
      If sender.Text = "" And OldValue <> "" Then sender.Text = OldValue
      lblSumCustomDev.Text = sender.Text
      sender.SelectionAlignment = HorizontalAlignment.Center
   End Function

   ''' <summary>
   ''' Same flow as check_rtbDev, applied to modulation balance, hsCustBal and the set-balance
   ''' command.
   ''' </summary>
   Public Function check_rtbMODBAL(ByRef sender) As Boolean    ' Not Dynaflash dependent.
      check_rtbMODBAL = False
      If Range.CompareMinMax(sender) = True Then
         RadioData.FreqInfo.Ch0Bal = CInt(Val(sender.Text))
         hsCustBal.Value = RadioData.FreqInfo.Ch0Bal
         SendCommandToRadio(cmd_Set_Tx_balance & formattedHexint(sender.Text, 2), 12, Echo, 5000)
         Me.Cursor = Cursors.Default
         check_rtbMODBAL = True
      Else : sender.text = OldValue
      End If
      If sender.Text = "" And OldValue <> "" Then sender.text = OldValue
      lblSumCustomBal.Text = sender.Text
      sender.SelectionAlignment = HorizontalAlignment.Center
   End Function

   ''' <summary>
   ''' Same flow for the automatic high balance, except that the radio's reply also carries a
   ''' balance value, which is copied into rtbMODBAL and its summary label.
   ''' </summary>
   Public Function check_rtbABALH(ByRef sender) As Boolean    ' Not Dynaflash dependent.
      check_rtbABALH = False
      Dim ADJUST_BACK As Double
      If Range.CompareMinMax(sender) = True Then
         RadioData.FreqInfo.AutoBalHigh = CInt(Val(sender.Text))
         hsABALH.Value = RadioData.FreqInfo.AutoBalHigh          'only proper value allowed in textbox
         SendCommandToRadio(cmd_Set_Tx_auto_high_balance & formattedHexint(sender.Text, 2), 12, Echo, 5000)
         ' Two characters starting at position 11 of Echo are parsed by hex2numDbl as the balance
         ' reported after the change.
         ADJUST_BACK = hex2numDbl(Mid(Echo, 11, 2))
         rtbMODBAL.Text = ADJUST_BACK
         rtbMODBAL.SelectionAlignment = HorizontalAlignment.Center
         lblSumCustomBal.Text = rtbMODBAL.Text
         check_rtbABALH = True
         Me.Cursor = Cursors.Default
      Else    'not proper textbox entry here ... so drop back value to previous value if possible
         sender.text = OldValue
      End If
      If sender.Text = "" And OldValue <> "" Then sender.Text = OldValue
      lblSUM_AutoBalHigh.Text = sender.Text
      sender.SelectionAlignment = HorizontalAlignment.Center
   End Function

   ''' <summary>
   ''' Low-side counterpart of check_rtbABALH: sends the auto low balance command and likewise
   ''' refreshes rtbMODBAL from the reply.
   ''' </summary>
   Public Function check_rtbABALL1(ByRef sender) As Boolean    ' Not Dynaflash dependent.
      check_rtbABALL1 = False
      Dim ADJUST_BACK As Double
      If Range.CompareMinMax(sender) = True Then
         RadioData.FreqInfo.AutoBalLow = CInt(Val(sender.Text))
         hsABALL1.Value = RadioData.FreqInfo.AutoBalLow          'only proper value allowed in textbox
         SendCommandToRadio(cmd_Set_Tx_auto_low_balance & formattedHexint(sender.Text, 2), 12, Echo, 5000)
         ADJUST_BACK = hex2numDbl(Mid(Echo, 11, 2))
         rtbMODBAL.Text = ADJUST_BACK
         rtbMODBAL.SelectionAlignment = HorizontalAlignment.Center
         lblSumCustomBal.Text = rtbMODBAL.Text
         check_rtbABALL1 = True
         Me.Cursor = Cursors.Default
      Else : sender.text = OldValue
      End If
      If sender.Text = "" And OldValue <> "" Then sender.Text = OldValue
      lblSUM_AutoBalLow.Text = sender.Text
      sender.SelectionAlignment = HorizontalAlignment.Center
   End Function
End Class
