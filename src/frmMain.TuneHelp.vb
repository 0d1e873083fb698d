' Builds the factory-alignment help text and drives the radio when one of the frequency-trim radio
' buttons changes on the main form. SetFactoryAlignmentHelpRTB matches the sender's
' AccessibleDescription against each alignment control's description and writes the matching block
' of instructions into the rich text box on frmHelp. Some blocks quote live values from rtbRxFreq,
' rtbTxFreq or RadioData.FreqInfo. The two CheckedChanged handlers stop an active transmit, enable
' or disable gbCtrim1, refresh the help text, load stored trim values into the scroll bars and
' text boxes, and send mode and trim commands through SendCommandToRadio, with pauses between
' them. btnTuneHelp_Click opens or raises the help window.
Imports System.Threading

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The sender is typed Object, so AccessibleDescription is resolved late at run time. The
    ''' Select Case compares strings, so the first Case whose description equals the sender's wins.
    ''' When nothing matches, the box keeps its previous text, but the picture is still hidden and
    ''' the form is still refreshed.
    ''' </summary>
    Public Sub SetFactoryAlignmentHelpRTB(ByVal sender As Object)
        ' The picture is hidden up front so that only the rbIF_Trim block, which turns it back on
        ' at its end, leaves it showing. Every other block, and the no-match path, ends with it
        ' hidden.
        frmHelp.PictureBox1.Visible = False
        With frmHelp.rtbFactoryAlignHelp
            Select Case sender.AccessibleDescription

                Case btnCD_Cal.AccessibleDescription
                    ' Clear empties the box and leaves the caret at position 0. Each later
                    ' SelectedText assignment inserts at the caret and moves the caret past the
                    ' inserted text, so the pieces below build the page in order. Any indent set
                    ' before an assignment applies to the paragraph being written.
                    .Clear()
                    .SelectionIndent = CInt(.SelectionHangingIndent = 0)
                    Dim RTBTestFont As System.Drawing.Font = .SelectionFont
                    ' Both indents go back to zero so the heading and intro paragraph start flush
                    ' left, whatever formatting the previous text left at the caret.
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = vbCr & "Adjusting the Carrier Detect alignment:" & vbCr & vbCr
                    .SelectedText = "To adjust the Carrier Detect On and Off points of this repeater:" & (vbCr)
                    ' Indent 14 with hanging indent 16 puts the first line of each numbered step
                    ' 14 pixels in. Wrapped lines of a long step start 30 pixels in, roughly under
                    ' the text after the "1.  " number.
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    .SelectedText = "1.  Select the text box for Squelch Off (Carrier Detect On) point." & (vbCr)
                    .SelectedText = "2.  Enter the dbm level of Squelch Off (Carrier Detect On)." & vbCr
                    .SelectedText = "3.  Select the text box for Squelch On (Carrier Detect Off) point." & vbCr
                    .SelectedText = "4.  Enter the dbm level of Squelch On (Carrier Detect Off)." & vbCr
                    .SelectedText = "5.  When finished, press the ""Program Repeater"" button save the changes." & vbCr & vbCr
                    ' Indents are reset before the plain paragraphs that follow the numbered list,
                    ' then set again at 14/16 for the second list.
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = "For best results, set the Carrier Detect at a normal room temperature of approximately 25C." & vbCr & vbCr
                    .SelectedText = "This radio was factory aligned for Carrier Detection Calibration levels and should require NO adjustment." & vbCr & vbCr
                    .SelectedText = "To adjust Carrier Detection Calibration levels of this repeater:" & (vbCr)
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    ' The receive frequency is quoted exactly as typed in rtbRxFreq. An empty box
                    ' gives "of  MHz."
                    .SelectedText = "1.  Set Test Generator to the ""Receive Frequency"" of " & rtbRxFreq.Text & " MHz." & (vbCr)
                    ' The On and Off levels come from RadioData.FreqInfo through ToString, so they
                    ' show the stored numbers, not whatever is in the entry text boxes.
                    .SelectedText = "2.  Set the RF generator to the Carrier Detect On level of " & RadioData.FreqInfo.RxCDon.ToString() & " dbm." & vbCr
                    .SelectedText = "3.  Press the Carrier Detect On button." & vbCr
                    .SelectedText = "4.  Set the RF generator to the Carrier Detect Off level of " & RadioData.FreqInfo.RxCDoff.ToString() & " dbm." & vbCr
                    .SelectedText = "5.  Press the Carrier Detect Off button." & vbCr
                    .SelectedText = "6.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr
                    .SelectedText = vbCr & "Note:" & vbCr
                    .SelectedText = "If tuning functionality is disabled, reading the repeater will enable tuning functionality." & (vbCr)
                    ' Putting the caret back at position 0 leaves the insertion point at the top
                    ' of the page instead of after the last note.
                    .SelectionStart = 0
                ' All three trim-step buttons share one page. Its steps quote fixed frequencies,
                ' while the rbCentrFreq page below quotes live values.
                Case rbczero1.AccessibleDescription, rbCminus1.AccessibleDescription, rbCplus1.AccessibleDescription
                    .Clear()
                    .SelectionIndent = CInt(.SelectionHangingIndent = 0)
                    Dim RTBTestFont As System.Drawing.Font = .SelectionFont
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = vbCr & "Adjusting the TX frequency alignment:" & vbCr & vbCr
                    .SelectedText = "Radio frequency will vary slightly with changes in temperature. For best results, set the radio frequency at a normal room temperature of approximately 25C." & vbCr & vbCr
                    .SelectedText = "To adjust TX Frequency of this repeater:" & (vbCr)
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    ' These steps quote the fixed trim frequencies that SetAlignFreqDisp(0) shows,
                    ' not the values in rtbTxFreq and rtbRxFreq as the rbCentrFreq text does.
                    .SelectedText = "1.  Set Test Receiver to the ""Transmit Frequency""  of 469.000 MHz." & (vbCr)
                    .SelectedText = "2.  Press the ""Transmit"" button." & vbCr
                    .SelectedText = "3.  The repeater will transmit on the ""Transmit Frequency""." & vbCr
                    .SelectedText = "4.  Using the scroll bar, set the frequency adjustment for best center frequency." & (vbCr)
                    .SelectedText = "5.  Press the ""Receive"" Button to stop transmitting." & vbCr
                    .SelectedText = "6.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr & vbCr
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = "To adjust ""RX Frequency"" trim of this repeater:" & (vbCr)
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    .SelectedText = "1.  Set Test Receiver to the ""Receive Frequency"" of 425.000 MHz." & (vbCr)
                    .SelectedText = "2.  Using the scroll bar, set the frequency adjustment for best receive frequency." & (vbCr)
                    .SelectedText = "3.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr
                    .SelectedText = vbCr & "Note:" & vbCr
                    .SelectedText = "If tuning functionality is disabled, reading the repeater will enable tuning functionality." & (vbCr)
                    .SelectionStart = 0
                ' This page matches the trim-step page in wording but builds both frequencies from
                ' the form's text boxes.
                Case rbCentrFreq.AccessibleDescription
                    .Clear()
                    .SelectionIndent = CInt(.SelectionHangingIndent = 0)
                    Dim RTBTestFont As System.Drawing.Font = .SelectionFont
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = vbCr & "Adjusting the TX frequency alignment:" & vbCr & vbCr
                    .SelectedText = "Radio frequency will vary slightly with changes in temperature. For best results, set the radio frequency at a normal room temperature of approximately 25C." & vbCr & vbCr
                    .SelectedText = "To adjust TX Frequency of this repeater:" & (vbCr)
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    ' The transmit frequency is inserted verbatim from rtbTxFreq, with no
                    ' formatting or range check.
                    .SelectedText = "1.  Set Test Receiver to the ""Transmit Frequency""  of " & (rtbTxFreq.Text) & "  MHz." & (vbCr)
                    .SelectedText = "2.  Press the ""Transmit"" button." & vbCr
                    .SelectedText = "3.  The repeater will transmit on the ""Transmit Frequency""." & vbCr
                    .SelectedText = "4.  Using the scroll bar, set the frequency adjustment for best center frequency." & (vbCr)
                    .SelectedText = "5.  Press the ""Receive"" Button to stop transmitting." & vbCr
                    .SelectedText = "6.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr & vbCr
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = "To adjust ""RX Frequency"" trim of this repeater:" & (vbCr)
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    ' The receive frequency shown here is the typed value minus 43.65, with six
                    ' decimals. For example, "468.65" gives "425.000000". Val reads empty or
                    ' non-numeric text as 0.
                    .SelectedText = "1.  Set Test Receiver to the ""Receive Frequency"" of " & Format(Val(rtbRxFreq.Text) - 43.65, "###.000000") & "  MHz." & (vbCr)
                    .SelectedText = "2.  Using the scroll bar, set the frequency adjustment for best receive frequency." & (vbCr)
                    .SelectedText = "3.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr
                    .SelectedText = vbCr & "Note:" & vbCr
                    .SelectedText = "If tuning functionality is disabled, reading the repeater will enable tuning functionality." & (vbCr)
                    .SelectionStart = 0


                ' This page quotes no live values. Step 1 names the TX frequency only in words.
                Case rbCustomBal.AccessibleDescription
                    .Clear()
                    .SelectionIndent = CInt(.SelectionHangingIndent = 0)
                    Dim RTBTestFont As System.Drawing.Font = .SelectionFont
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = vbCr & "Adjusting the Balance:" & vbCr & vbCr
                    .SelectedText = "This radio was factory aligned for Modulation Balance and should require NO adjustment." & vbCr & vbCr
                    .SelectedText = "Before modulation balance is adjusted the frequency must be set." & vbCr & vbCr
                    .SelectedText = "When the balance for both low and high edge frequencies have been properly aligned, the balance will be constant across the frequency band." & vbCr & vbCr
                    .SelectedText = "To adjust the Modulation Balance of this repeater:" & (vbCr)
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    .SelectedText = "1.  Set Test Receiver to the Repeater TX frequency." & (vbCr)
                    .SelectedText = "2.  Press the ""Transmit"" button." & vbCr
                    .SelectedText = "3.  The repeater will transmit a 300 Hz square wave on the Repeater TX frequency." & vbCr
                    .SelectedText = "4.  Using the scroll bar, adjust the square wave for a flat top." & (vbCr)
                    .SelectedText = "5.  Press the ""Receive"" Button to stop transmitting." & vbCr
                    .SelectedText = "6.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr
                    .SelectedText = vbCr & "Note:" & vbCr
                    .SelectedText = "If tuning functionality is disabled, reading the repeater will enable tuning functionality." & vbCr
                    .SelectionStart = 0
                ' This page has the same layout as the balance page, but its steps describe a 600
                ' Hz sine wave instead of a 300 Hz square wave.
                Case (rbCustomDev.AccessibleDescription)
                    .Clear()
                    .SelectionIndent = CInt(.SelectionHangingIndent = 0)
                    Dim RTBTestFont As System.Drawing.Font = .SelectionFont
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = vbCr & "Adjusting the Deviation:" & vbCr & vbCr
                    .SelectedText = "This radio was factory aligned for Deviation and should require NO adjustment." & vbCr & vbCr
                    .SelectedText = "Modulation balance adjustments should be correct before adjusting deviation." & vbCr & vbCr
                    .SelectedText = "When the deviation for both low and high edge frequencies have been properly aligned, the deviation will be constant across the frequency band." & vbCr & vbCr
                    .SelectedText = "To adjust the deviation of this repeater:" & (vbCr)
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    .SelectedText = "1.  Set Test Receiver to the Repeater TX frequency" & (vbCr)
                    .SelectedText = "2.  Press the ""Transmit"" button." & vbCr
                    .SelectedText = "3.  The repeater will transmit a 600 Hz sine wave on the Repeater TX frequency." & (vbCr)
                    .SelectedText = "4.  Using the scroll bar, adjust the sine wave to the desired deviation level." & (vbCr)
                    .SelectedText = "5.  Press the ""Receive"" Button to stop transmitting." & vbCr
                    .SelectedText = "6.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr
                    .SelectedText = vbCr & "Note:" & vbCr
                    .SelectedText = "If tuning functionality is disabled, reading the repeater will enable tuning functionality." & vbCr
                    .SelectionStart = 0
                ' Both automatic-balance buttons share this page. It points to the transmit
                ' frequency shown at the top of the page rather than quoting a value.
                Case rbAutoBalU1.AccessibleDescription, rbAutoBalL1.AccessibleDescription
                    .Clear()
                    .SelectionIndent = CInt(.SelectionHangingIndent = 0)
                    Dim RTBTestFont As System.Drawing.Font = .SelectionFont
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = vbCr & "Adjusting the Balance:" & vbCr & vbCr
                    .SelectedText = "This radio was factory aligned for Modulation Balance and should require NO adjustment." & vbCr & vbCr
                    .SelectedText = "Before modulation balance is adjusted the frequency must be set." & vbCr & vbCr
                    .SelectedText = "When the balance for both low and high edge frequencies have been properly aligned, the balance will be constant across the frequency band." & vbCr & vbCr
                    .SelectedText = "To adjust the Modulation Balance of this repeater:" & (vbCr)
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    .SelectedText = "1.  Set Test Receiver to the ""Transmit Frequency"" at the top of this page." & vbCr
                    .SelectedText = "2.  Press the ""Transmit"" button." & vbCr
                    .SelectedText = "3.  The repeater will transmit a 300 Hz square wave on the ""Transmit Frequency""." & vbCr
                    .SelectedText = "4.  Using the scroll bar, adjust the square wave for a flat top." & vbCr
                    .SelectedText = "5.  Press the ""Receive"" Button to stop transmitting." & vbCr
                    .SelectedText = "6.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr
                    .SelectedText = vbCr & "Note:" & vbCr
                    .SelectedText = "If tuning functionality is disabled, reading the repeater will enable tuning functionality." & vbCr
                    .SelectionStart = 0
                ' Both automatic-deviation buttons share this page. Its wording matches the
                ' custom-deviation page except that step 1 points to the top of the page.
                Case rbAutoDevU1.AccessibleDescription, rbAutoDevL1.AccessibleDescription
                    .Clear()
                    .SelectionIndent = CInt(.SelectionHangingIndent = 0)
                    Dim RTBTestFont As System.Drawing.Font = .SelectionFont
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = vbCr & "Adjusting the Deviation:" & vbCr & vbCr
                    .SelectedText = "This radio was factory aligned for Deviation and should require NO adjustment." & vbCr & vbCr
                    .SelectedText = "Modulation balance adjustments should be correct before adjusting deviation." & vbCr & vbCr
                    .SelectedText = "When the deviation for both low and high edge frequencies have been properly aligned, the deviation will be constant across the frequency band." & vbCr & vbCr
                    .SelectedText = "To adjust the deviation of this repeater:" & (vbCr)
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    .SelectedText = "1.  Set Test Receiver to the ""Transmit Frequency"" at the top of this page." & vbCr
                    .SelectedText = "2.  Press the ""Transmit"" button." & vbCr
                    .SelectedText = "3.  The repeater will transmit a 600 Hz sine wave on the ""Transmit Frequency""." & vbCr
                    .SelectedText = "4.  Using the scroll bar, adjust the sine wave to the desired deviation level." & vbCr
                    .SelectedText = "5.  Press the ""Receive"" Button to stop transmitting." & vbCr
                    .SelectedText = "6.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr
                    .SelectedText = vbCr & "Note:" & vbCr
                    .SelectedText = "If tuning functionality is disabled, reading the repeater will enable tuning functionality." & vbCr
                    .SelectionStart = 0
                ' This is the only page that ends with PictureBox1 visible. Unlike the other
                ' pages, the indent is set before the "To adjust" line, so that line is indented
                ' with the steps.
                Case rbIF_Trim.AccessibleDescription
                    .Clear()
                    .SelectionIndent = CInt(.SelectionHangingIndent = 0)
                    Dim RTBTestFont As System.Drawing.Font = .SelectionFont
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = vbCr & "Adjusting the 2nd LO frequency trim:" & vbCr & vbCr
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    .SelectedText = "To adjust 2nd LO frequency trim of this repeater:" & (vbCr)
                    ' The receive frequency is quoted verbatim from rtbRxFreq, without the 43.65
                    ' offset the rbCentrFreq page applies.
                    .SelectedText = "1.  Set Test Generator to the ""Receive Frequency"" of " & (rtbRxFreq.Text) & " MHz." & vbCr
                    .SelectedText = "2.  Set the RF generator to an RF level of -60 dbm." & vbCr
                    .SelectedText = "3.  Modulate RX carrier frequency with square wave of 400 Hz." & vbCr
                    .SelectedText = "4.  Connect scope probe to the J301 pin 5. Pin 5 is the second contact from the left." & vbCr
                    ' These eleven empty paragraphs leave a fixed vertical gap between step 4 and
                    ' step 5. Changing their count moves steps 5 and 6 and the notes up or down in
                    ' the box.
                    .SelectedText = vbCr
                    .SelectedText = vbCr
                    .SelectedText = vbCr
                    .SelectedText = vbCr
                    .SelectedText = vbCr
                    .SelectedText = vbCr
                    .SelectedText = vbCr
                    .SelectedText = vbCr
                    .SelectedText = vbCr
                    .SelectedText = vbCr
                    .SelectedText = vbCr
                    .SelectedText = "5.  Using the scroll bar, adjust the 2nd LO for symmetrical ringing on the demodulated and band pass limited square wave." & vbCr
                    .SelectedText = "6.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr & vbCr
                    .SelectedText = "Note:" & vbCr
                    .SelectedText = "To have audio on J301 pin 5, Jumper J308 should be connecting pins 2 and 3. This is the factory default." & vbCr
                    .SelectedText = "If tuning functionality is disabled, reading the repeater will enable tuning functionality." & vbCr
                    .SelectionStart = 0
                    ' The picture is shown only after the text is fully written. The hide at the
                    ' top of the method undoes this on the next call for any other control.
                    frmHelp.PictureBox1.Visible = True
                Case rbCWID_Lvl.AccessibleDescription
                    .Clear()
                    .SelectionIndent = CInt(.SelectionHangingIndent = 0)
                    Dim RTBTestFont As System.Drawing.Font = .SelectionFont
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = vbCr & "Adjusting the CWID Deviation:" & vbCr & vbCr
                    .SelectedText = "To adjust CWID Deviation of this repeater:" & (vbCr)
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    ' The transmit frequency is inserted verbatim from rtbTxFreq.
                    .SelectedText = "1.  Set Test Receiver to the ""Transmit Frequency""  of " & (rtbTxFreq.Text) & "  MHz." & (vbCr)
                    .SelectedText = "2.  Press the ""Transmit"" button." & vbCr
                    .SelectedText = "3.  The repeater will transmit the CWID repeatedly on the ""Transmit Frequency""." & (vbCr)
                    .SelectedText = "4.  Using the scroll bar, adjust the to the desired deviation level." & (vbCr)
                    .SelectedText = "5.  Press the ""Receive"" Button to stop transmitting." & vbCr
                    .SelectedText = "6.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr
                    .SelectedText = vbCr & "Note:" & vbCr
                    .SelectedText = "If tuning functionality is disabled, reading the repeater will enable tuning functionality." & (vbCr)
                    .SelectionStart = 0
                ' High and low power share one page. Its steps quote the live transmit frequency
                ' from rtbTxFreq.
                Case rbHighPower.AccessibleDescription, rbLowPower.AccessibleDescription
                    .Clear()
                    .SelectionIndent = CInt(.SelectionHangingIndent = 0)
                    Dim RTBTestFont As System.Drawing.Font = .SelectionFont
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = vbCr & "Adjusting the TX Power alignment:" & vbCr & vbCr
                    .SelectedText = "To adjust TX power of this repeater:" & (vbCr)
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    .SelectedText = "1.  Set Test Receiver to the ""Transmit Frequency""  of " & (rtbTxFreq.Text) & "  MHz." & (vbCr)
                    .SelectedText = "2.  Press the ""Transmit"" button." & vbCr
                    .SelectedText = "3.  The repeater will transmit on the ""Transmit Frequency""." & vbCr
                    .SelectedText = "4.  Using the scroll bar, set the power adjustment for desired power." & (vbCr)
                    .SelectedText = "5.  Press the ""Receive"" Button to stop transmitting." & vbCr
                    .SelectedText = "6.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr
                    .SelectedText = vbCr & "Note:" & vbCr
                    .SelectedText = "If tuning functionality is disabled, reading the repeater will enable tuning functionality." & (vbCr)
                    .SelectionStart = 0
                Case rbHighPower.AccessibleDescription
                    .Clear()
                    .SelectionIndent = CInt(.SelectionHangingIndent = 0)
                    Dim RTBTestFont As System.Drawing.Font = .SelectionFont
                    .SelectionIndent = 0
                    .SelectionHangingIndent = 0
                    .SelectedText = vbCr & "Adjusting the TX Power alignment:" & vbCr & vbCr
                    .SelectedText = "To adjust TX power of this repeater:" & (vbCr)
                    .SelectionIndent = 14
                    .SelectionHangingIndent = 16
                    .SelectedText = "1.  Set Test Receiver to the ""Transmit Frequency""  of " & (rtbTxFreq.Text) & "  MHz." & (vbCr)
                    .SelectedText = "2.  Press the ""Transmit"" button." & vbCr
                    .SelectedText = "3.  The repeater will transmit on the ""Transmit Frequency""." & vbCr
                    .SelectedText = "4.  Using the scroll bar, set the power adjustment for desired power." & (vbCr)
                    .SelectedText = "5.  Press the ""Receive"" Button to stop transmitting." & vbCr
                    .SelectedText = "6.  When finished tuning, press the ""Program Repeater"" button save the changes." & vbCr
                    .SelectedText = vbCr & "Note:" & vbCr
                    .SelectedText = "If tuning functionality is disabled, reading the repeater will enable tuning functionality." & (vbCr)
                    .SelectionStart = 0
            End Select
        End With
        ' The main form is repainted on every call, whether or not a Case matched.
        Me.Refresh()

    End Sub
    ''' <summary>
    ''' When the help form is not visible, its load handler is called directly with this button as
    ''' sender. When it is already visible, the window is restored and raised instead of being
    ''' loaded again.
    ''' </summary>
    Private Sub btnTuneHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTuneHelp.Click
        If frmHelp.Visible = False Then
            frmHelp.frmHelp_Load(sender, New EventArgs)
        Else
            ' Setting Normal restores the window if it was minimised or maximised, before it is
            ' brought in front of the other windows.
            frmHelp.WindowState = FormWindowState.Normal
            frmHelp.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' CheckedChanged fires both when a button becomes checked and when it becomes unchecked. When
    ''' one of these three takes over from another, the handler can therefore run twice: once for
    ''' the newly checked button and once for the one that lost its check. The radio commands
    ''' further down are sent on both runs.
    ''' </summary>
    Private Sub rbFactoryFreq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        rbczero1.CheckedChanged, rbCplus1.CheckedChanged, rbCminus1.CheckedChanged
        ' While Initializing is True, the handler returns at once. Setting these buttons during
        ' startup therefore changes no help text and sends nothing to the radio.
        If Initializing = True Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' A red transmit button is the only transmit state this handler checks. PerformClick runs
        ' that button's own Click handler once before any trim value or command changes.
        If btnTransmit.BackColor = Color.Red Then
            btnTransmit.PerformClick()
        End If

        ' Checked is read late-bound from the sender. A newly checked button enables the trim
        ' group, rewrites the help page and calls SetAlignFreqDisp with 0. An unchecked button
        ' only disables the group, and the rest of the handler still runs.
        If sender.Checked Then
            gbCtrim1.Enabled = True
            SetFactoryAlignmentHelpRTB(sender)
            SetAlignFreqDisp(0)
        Else
            gbCtrim1.Enabled = False
        End If

        ' The protocol-mode command is sent on every run, checked or unchecked, and is followed by
        ' a 100 ms pause before the next command.
        SendCommandToRadio(cmd_Set_protocol_mode & prot_6_flat_line, 12, Echo, 5000)
        Sleep(100)

        ' Setting rbTXCarrierMode.Checked raises that button's own CheckedChanged only if it was
        ' not already checked.
        rbTXCarrierMode.Checked = True
        ' The three Ifs are independent, so each checked button loads its own stored RX/TX trim
        ' pair and sends its own command string. If none of the three is checked, for example
        ' after rbCentrFreq took the check, none of these blocks runs. Assigning a scroll bar
        ' Value outside its Minimum..Maximum range throws ArgumentOutOfRangeException.
        If rbczero1.Checked = True Then
            hsRXFreq1.Value = RadioData.FreqInfo.RxTrim
            hsTXFreq1.Value = RadioData.FreqInfo.TxTrim
            ' The numeric trim values are converted to text here. The Rx trim command below reads
            ' the number back from this text box, not from RadioData.
            rtbRXFreqTrim.Text = RadioData.FreqInfo.RxTrim
            rtbTXFreqTrim.Text = RadioData.FreqInfo.TxTrim
            SendCommandToRadio("*1703", 12, Echo, 5000)
        End If
        If rbCplus1.Checked = True Then
            hsRXFreq1.Value = RadioData.FreqInfo.RxCplus
            hsTXFreq1.Value = RadioData.FreqInfo.TxCplus
            rtbRXFreqTrim.Text = RadioData.FreqInfo.RxCplus
            rtbTXFreqTrim.Text = RadioData.FreqInfo.TxCplus
            SendCommandToRadio("*1701", 12, Echo, 5000)
        End If

        If rbCminus1.Checked = True Then
            hsRXFreq1.Value = RadioData.FreqInfo.RxCminus
            hsTXFreq1.Value = RadioData.FreqInfo.TxCminus
            rtbRXFreqTrim.Text = RadioData.FreqInfo.RxCminus
            rtbTXFreqTrim.Text = RadioData.FreqInfo.TxCminus
            SendCommandToRadio("*1702", 12, Echo, 5000)
        End If
        ' SelectionAlignment applies to the current paragraph, so it is set after the text has
        ' been replaced, to centre the new value.
        rtbRXFreqTrim.SelectionAlignment = HorizontalAlignment.Center
        rtbTXFreqTrim.SelectionAlignment = HorizontalAlignment.Center
        ' The Rx trim command is sent only while the auto-alignment tab is selected. Adding 128 to
        ' the text converts it to a number first, so a trim text of "-5" sends 123 and "10" sends
        ' 138. The result goes to formattedHexint with width 2. Text that is not numeric makes
        ' this conversion throw InvalidCastException.
        If tcMain.SelectedTab.Name = "tpAutoAlignment" Then
            SendCommandToRadio(cmd_Set_Rx_trim & formattedHexint(rtbRXFreqTrim.Text + 128, 2), 12, Echo, 5000)
        End If
        ' Thread.Sleep blocks the UI thread for 300 ms, and the wait cursor stays up until it
        ' ends.
        Thread.Sleep(300)
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Handles the Centr frequency in factory alignment.
    ''' Skipped while the repeater is being read.
    ''' </summary>
    Private Sub rbCentrFreq_CheckedChanged(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles rbCentrFreq.CheckedChanged

        ' Unlike the trim-step handler, this one also returns while reading is True. Reading the
        ' repeater can therefore change this button without sending any commands.
        If Initializing = True Then Exit Sub
        If reading = True Then Exit Sub

        ' The wait cursor is set before any transmit stop or radio command and is restored only at
        ' the very end, after the final 300 ms pause.
        Me.Cursor = Cursors.WaitCursor
        If btnTransmit.BackColor = Color.Red Then
            btnTransmit.PerformClick()
        End If

        ' A newly checked button rewrites the help page and calls SetAlignFreqDisp with 1, where
        ' the trim-step buttons pass 0. An unchecked button only disables the trim group.
        If sender.Checked Then
            gbCtrim1.Enabled = True
            SetFactoryAlignmentHelpRTB(sender)
            SetAlignFreqDisp(1)
        Else
            gbCtrim1.Enabled = False
        End If


        ' The stored RxTrim and TxTrim values are loaded on every run, checked or unchecked. These
        ' are the same values the rbczero1 branch of the other handler loads.
        hsRXFreq1.Value = RadioData.FreqInfo.RxTrim
        hsTXFreq1.Value = RadioData.FreqInfo.TxTrim
        rtbRXFreqTrim.Text = RadioData.FreqInfo.RxTrim
        rtbTXFreqTrim.Text = RadioData.FreqInfo.TxTrim

        ' The order here is the reverse of the other handler. This button's own command string
        ' goes first and the protocol-mode command second, with 100 ms pauses after each.
        SendCommandToRadio("*1700", 12, Echo, 5000)
        Sleep(100)
        SendCommandToRadio(cmd_Set_protocol_mode & prot_6_flat_line, 12, Echo, 5000)
        Sleep(100)

        ' If rbTXCarrierMode was not already checked, its CheckedChanged runs here, after both
        ' commands above have been sent.
        rbTXCarrierMode.Checked = True
        rtbRXFreqTrim.SelectionAlignment = HorizontalAlignment.Center
        rtbTXFreqTrim.SelectionAlignment = HorizontalAlignment.Center
        ' Here the Rx trim command is sent on every run, whatever tab is selected. As in the other
        ' handler, the text in rtbRXFreqTrim plus 128 is passed to formattedHexint with width 2,
        ' so a trim text of "0" sends 128.
        SendCommandToRadio(cmd_Set_Rx_trim & formattedHexint(rtbRXFreqTrim.Text + 128, 2), 12, Echo, 5000)
        ' This final 300 ms pause runs on the UI thread before the cursor returns to normal.
        Thread.Sleep(300)
        Me.Cursor = Cursors.Default

    End Sub

End Class
