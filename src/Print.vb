' Builds a fixed-width text report of the repeater's settings, alignment values and usage counters
' in the PBox rich text box, then previews or prints it through one shared PrintDocument.
' Print_Preview and PrintRadioData each call Load_PBox first, which clears and refills PBox from
' RadioData, a few globals, and the captions and values of frmMain's labels. The document's
' PrintPage event runs pdoc_PrintPage once per page. Each call draws PBox.Text from the
' module-level offset j onward, advances j by the characters that fit, and asks for another page
' until the text is used up, then sets j back to 0. The report's columns rely on PadwithSpaces and
' on the monospaced font the page handler draws with.
Imports System.Drawing.Printing

Module Print
    Const SEC As String = " sec."
    Const MILSEC As String = " msec."
    Const HRS As String = " hrs."
    Const MIN As String = " min."

    ''' <summary>
    ''' Shared by preview and print. WithEvents lets pdoc_PrintPage handle its PrintPage event,
    ''' which both the preview dialog and Print raise for each page.
    ''' </summary>
    Private WithEvents PrintDocument1 As New Printing.PrintDocument
    Public PageSetupDialog1 As New System.Windows.Forms.PageSetupDialog
    Public PrintPreviewDialog1 As New System.Windows.Forms.PrintPreviewDialog
    Public PrintDialog1 As New System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' Text buffer for the report: Load_PBox fills it and pdoc_PrintPage reads its Text page by
    ''' page.
    ''' </summary>
    Public PBox As New System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Character width of the header line, set in Load_PBox from the printable page width.
    ''' </summary>
    Public CHtextwidth As Integer

    ''' <summary>
    ''' Refreshes the report and opens the preview at 900 by 900 pixels and 100% zoom; the dialog
    ''' renders pages by raising PrintPage on PrintDocument1. Only the dialog setup and display are
    ''' inside the Try, so an exception from Load_PBox reaches the caller instead of the message
    ''' box. The sender and e parameters give it an event-handler signature.
    ''' </summary>
    Public Sub Print_Preview(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Load_PBox()
        Try
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.Height = 900
            PrintPreviewDialog1.Width = 900
            PrintPreviewDialog1.PrintPreviewControl.Zoom = 1
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox("An error occurred while trying to load the document for Print Preview. Make sure you currently have access to a printer. A printer must be connected and accessible for Print Preview to work.", MsgBoxStyle.OkOnly, frmMain.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the report, lets the user pick a printer, and prints only on OK. The result is set
    ''' to True whenever the method runs to its end, so it is True after a cancelled dialog as well.
    ''' An exception from Load_PBox or Print propagates to the caller.
    ''' </summary>
    Public Function PrintRadioData(ByRef data As t_Radio) As Boolean
        PrintRadioData = False
        Load_PBox()

        ' Mono's print dialog wraps whatever controller the document holds, and its preview leaves
        ' its own there, so Print starts from a standard one and drops it afterwards; a later
        ' preview then puts its own controller in place.
        PrintDocument1.PrintController = New StandardPrintController()
        PrintDialog1.Document = PrintDocument1
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            ' Print raises PrintPage repeatedly until HasMorePages is False, so it returns only
            ' after every page has been produced.
            PrintDocument1.Print()
            PrintDocument1.PrintController = Nothing
        End If

        PrintRadioData = True
    End Function

    ''' <summary>
    ''' IIf returns an Object, which becomes the string result here: YES for True, NO for False.
    ''' </summary>
    Private Function BoolYesNo(ByRef var As Boolean) As String
        BoolYesNo = IIf(var, "YES", "NO")
    End Function

    ''' <summary>
    ''' Pads the caller's string in place: tstr is ByRef, and every caller ignores the return value
    ''' and relies on its own variable being changed. The loop runs from the current length to
    ''' finalLen inclusive, so the result is finalLen + 1 characters long. For example, "Customer
    ''' ID:" (12 chars) gets 29 spaces and ends at 41. A string already longer than finalLen is left
    ''' as it is, which pushes its value further right.
    ''' </summary>
    Private Function PadwithSpaces(ByRef tstr As String, ByRef finalLen As Short) As String
        Dim x As Short = Len(tstr)
        For i As Short = x To finalLen
            tstr = tstr & " "
        Next
        Return tstr
    End Function

    ''' <summary>
    ''' Count of PBox characters already printed in the current job. pdoc_PrintPage advances it per
    ''' page and resets it to 0 after the last page, so it must be 0 when a new preview or print
    ''' starts.
    ''' </summary>
    Dim j As Integer
    ''' <summary>
    ''' Rebuilds the whole report in PBox, section by section; each row is a caption padded to a
    ''' fixed column, followed by its value and a CR/LF. Values come from the RadioData structure,
    ''' the FWRev, ModelName and CarrierdetectEn globals, and the text currently shown on frmMain
    ''' labels. The printout therefore reflects what the form displays at the moment of the call.
    ''' </summary>
    Private Sub Load_PBox()
        Dim PgHeight As Int32
        Dim PgWidth As Int32
        Dim leftMargin As Int32
        Dim topMargin As Int32

        Dim pgsettings As System.Drawing.Printing.PageSettings

        ' Sizes are in hundredths of an inch from the document's default page settings. The header
        ' width is taken from the paper width minus the left and right margins.
        pgsettings = PrintDocument1.DefaultPageSettings
        PgHeight = pgsettings.PaperSize.Height - pgsettings.Margins.Top - pgsettings.Margins.Bottom
        PgWidth = pgsettings.PaperSize.Width - pgsettings.Margins.Left - pgsettings.Margins.Right
        leftMargin = pgsettings.Margins.Left
        topMargin = pgsettings.Margins.Top
        pgsettings = Nothing

        ' Allows seven hundredths of an inch per character. For example, an 850-wide page with 100
        ' left and right margins gives 650 / 7 ≈ 92.9, which CInt rounds to 93.
        CHtextwidth = CInt(PgWidth / 7)
        ' Cleared first so that a repeated preview or print does not append a second copy of the
        ' report.
        PBox.Text = ""

        Dim lineStr As String
        With PBox
            ' Pads between the model name and the date and time so the line is CHtextwidth
            ' characters long, with the date and time at the right edge. Space raises an error if
            ' this text is already longer than CHtextwidth, since the count would be negative.
            lineStr = "RALREDOR REPEATER MODEL: " & ModelName & Space(CHtextwidth - Len("RALREDOR REPEATER MODEL: " & ModelName & Today & "   " & TimeOfDay)) & Today & "   " & TimeOfDay
            .AppendText(lineStr)
            .AppendText(vbCrLf)
            .AppendText(vbCrLf)

            ' Section headings and many captions are copied from frmMain labels so the printout
            ' matches the form's wording.
            lineStr = frmMain.lblRepeaterInfo.Text & vbCrLf
            .AppendText(lineStr)
            lineStr = "Radio Serial Number:"
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.ProductID.RadioSerialNum & vbCrLf
            .AppendText(lineStr)
            lineStr = "Customer ID:"
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.ProductID.CustomerIDNum & vbCrLf
            .AppendText(lineStr)
            lineStr = "Firmware Version:"
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & FormatNumber(FWRev, 2) & vbCrLf
            .AppendText(lineStr)
            lineStr = "Date of Manufacture:"
            PadwithSpaces(lineStr, 40)
            ' The stored year is printed after a literal 20, followed by the week number.
            lineStr = lineStr & "20" & RadioData.ReadOnlys.EEDOMYR & " week " & RadioData.ReadOnlys.EEDOMWK & vbCrLf
            .AppendText(lineStr)
            lineStr = "Date Last programmed:"
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & frmMain.lblSUM_DateLastProgrammed.Text & vbCrLf
            .AppendText(lineStr)
            ' These two rows pair the form's label captions with fixed identifier text written
            ' into the code.
            lineStr = frmMain.lblFCCID1.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & "AIERIT44-465" & vbCrLf
            .AppendText(lineStr)
            lineStr = frmMain.lblICID1.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & "1084A-RIT44465" & vbCrLf
            .AppendText(lineStr)
            .AppendText(vbCrLf)

            'DMR Config
            lineStr = frmMain.lblDMRConfig.Text & vbCrLf
            .AppendText(lineStr)
            lineStr = "REPEATER TX FREQ."
            PadwithSpaces(lineStr, 40)
            ' Prints the first three characters of the frequency, a dot, then the last six; for
            ' example, 451125000 becomes 451.125000.
            lineStr = lineStr & Left(RadioData.FreqInfo.TXFreq, 3) & "." & Right(RadioData.FreqInfo.TXFreq, 6) & vbCrLf
            .AppendText(lineStr)
            lineStr = "REPEATER RX FREQ."
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & Left(RadioData.FreqInfo.RXFreq, 3) & "." & Right(RadioData.FreqInfo.RXFreq, 6) & vbCrLf
            .AppendText(lineStr)
            lineStr = frmMain.lbl_ColorCode.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.DMRPrefs.ColorCode.ToString & vbCrLf
            .AppendText(lineStr)
            lineStr = frmMain.lblCallHangTime.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.DMRPrefs.CallHangTime.ToString & " mS" & vbCrLf
            .AppendText(lineStr)
            lineStr = frmMain.lblRepeaterHangTime.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.DMRPrefs.RepeaterHangTime.ToString & " mS" & vbCrLf
            .AppendText(lineStr)

            ' A stored timeout of 0 is printed as No TX Timeout rather than 0 min.
            If RadioData.FeaturesAndOptions.TX_Timout = 0 Then
                lineStr = "TX Timeout Time"
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & "No TX Timeout" & vbCrLf
            Else
                lineStr = "TX Timeout Time"
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & RadioData.FeaturesAndOptions.TX_Timout & " min" & vbCrLf
            End If
            .AppendText(lineStr)
            .AppendText(vbCrLf)

            lineStr = frmMain.lblMorseCode.Text & vbCrLf
            .AppendText(lineStr)
            lineStr = "Morse Code (CW ID)"
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FeaturesAndOptions.MorseCodeID & vbCrLf
            .AppendText(lineStr)

            ' Likewise, an interval of 0 is printed as No CW ID TX.
            If RadioData.FeaturesAndOptions.ID_TX_Interval = 0 Then
                lineStr = "CW ID TX Interval"
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & "No CW ID TX" & vbCrLf
            Else
                lineStr = "CW ID TX Interval"
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & RadioData.FeaturesAndOptions.ID_TX_Interval & " min" & vbCrLf
            End If
            .AppendText(lineStr)
            .AppendText(vbCrLf)

            lineStr = frmMain.lblRepeaterBatteryMonitor.Text & vbCrLf
            .AppendText(lineStr)
            lineStr = "Low Voltage Warning Enable"
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & BoolYesNo(RadioData.FeaturesAndOptions.LowVoltMsg) & vbCrLf
            .AppendText(lineStr)

            lineStr = frmMain.lblDMR_DestID.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.DMRPrefs.DestID.ToString & vbCrLf
            .AppendText(lineStr)

            Dim tstr As String
            ' Call type 0 is printed as All Call when the destination is 16777215 and as Group
            ' Call for any other destination; every nonzero call type is printed as Private Call.
            If RadioData.DMRPrefs.CallType = 0 Then
                If RadioData.DMRPrefs.DestID = 16777215 Then
                    tstr = "All Call"
                Else
                    tstr = "Group Call"
                End If
            Else
                tstr = "Private Call"
            End If
            lineStr = frmMain.lblDMR_CallType.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & tstr & vbCrLf
            .AppendText(lineStr)
            lineStr = frmMain.lblSUID.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.DMRPrefs.SUID.ToString & vbCrLf
            .AppendText(lineStr)

            .AppendText(vbCrLf)
            .AppendText(vbCrLf)
            lineStr = "Alignments" & vbCrLf
            .AppendText(lineStr)

            ' Alignment captions reuse the radio button texts from frmMain, prefixed with TX or RX
            ' for each direction.
            lineStr = "TX " & frmMain.rbczero1.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FreqInfo.TxTrim & vbCrLf
            .AppendText(lineStr)

            lineStr = "RX " & frmMain.rbczero1.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FreqInfo.RxTrim & vbCrLf
            .AppendText(lineStr)

            lineStr = "TX " & frmMain.rbCplus1.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FreqInfo.TxCplus & vbCrLf
            .AppendText(lineStr)

            lineStr = "RX " & frmMain.rbCplus1.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FreqInfo.RxCplus & vbCrLf
            .AppendText(lineStr)

            lineStr = "TX " & frmMain.rbCminus1.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FreqInfo.TxCminus & vbCrLf
            .AppendText(lineStr)

            lineStr = "RX " & frmMain.rbCminus1.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FreqInfo.RxCminus & vbCrLf
            .AppendText(lineStr)

            lineStr = "IF trim"
            PadwithSpaces(lineStr, 40)
            ' Subtraction binds tighter than &, so IFTrim - 128 is computed before concatenation;
            ' a stored 130 prints as 2 and 120 as -8.
            lineStr = lineStr & RadioData.FeaturesAndOptions.IFTrim - 128 & vbCrLf
            .AppendText(lineStr)

            .AppendText(vbCrLf)

            lineStr = "High TX Power"
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FeaturesAndOptions.TX_Power & vbCrLf
            .AppendText(lineStr)

            lineStr = "Low TX Power"
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FeaturesAndOptions.Low_TX_Power & vbCrLf
            .AppendText(lineStr)

            lineStr = "Auto Balance High"
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FreqInfo.AutoBalHigh & vbCrLf
            .AppendText(lineStr)

            lineStr = "Auto Deviation High"
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FreqInfo.AutoDevHigh & vbCrLf
            .AppendText(lineStr)

            lineStr = "Auto Balance Low"
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FreqInfo.AutoBalLow & vbCrLf
            .AppendText(lineStr)

            lineStr = "Auto Deviation Low"
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FreqInfo.AutoDevLow & vbCrLf
            .AppendText(lineStr)

            lineStr = frmMain.rbCustomBal.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FreqInfo.Ch0Bal & vbCrLf
            .AppendText(lineStr)

            lineStr = frmMain.rbCustomDev.Text
            PadwithSpaces(lineStr, 40)
            lineStr = lineStr & RadioData.FreqInfo.Ch0Dev & vbCrLf
            .AppendText(lineStr)

            .AppendText(vbCrLf)

            ' The carrier detect thresholds are printed only when the CarrierdetectEn flag is set.
            If CarrierdetectEn Then
                lineStr = "Carrier Detect On"
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & RadioData.FreqInfo.Ch0CarrierDetectOn & " dbm" & vbCrLf
                .AppendText(lineStr)

                lineStr = "Carrier Detect Off"
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & RadioData.FreqInfo.Ch0CarrierDetectOff & " dbm" & vbCrLf
                .AppendText(lineStr)
            End If
            ' The usage section is skipped only while lblRadioOnTime still shows its own name as
            ' its text.
            If frmMain.lblRadioOnTime.Text <> "lblRadioOnTime" Then
                lineStr = vbCrLf & "Repeater Usage" & vbCrLf
                .AppendText(lineStr)

                lineStr = "Repeater On time: "
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & frmMain.lblRadioOnTime.Text & vbCrLf
                .AppendText(lineStr)

                lineStr = "Total TX Time: "
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & frmMain.lblTotal_TX_Time.Text & vbCrLf
                .AppendText(lineStr)

                lineStr = "Number of PTTs: "
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & frmMain.lblNumofPTTs.Text & vbCrLf
                .AppendText(lineStr)

                lineStr = "TOT Activations: "
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & frmMain.lblTOT_Act.Text & vbCrLf
                .AppendText(lineStr)

                lineStr = "Times RX Synthesizer Out Of Lock: "
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & frmMain.lblRXSynthOOL.Text & vbCrLf
                .AppendText(lineStr)

                lineStr = "Times TX Synthesizer Out Of Lock: "
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & frmMain.lblTXSynthOOL.Text & vbCrLf
                .AppendText(lineStr)

                lineStr = "Times Radio Turned On: "
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & frmMain.lblTimesTurnOn.Text & vbCrLf
                .AppendText(lineStr)

                lineStr = "Times Watch Dog expired: "
                PadwithSpaces(lineStr, 40)
                lineStr = lineStr & frmMain.lbl_WDT_count.Text & vbCrLf
                .AppendText(lineStr)

                .AppendText(vbCrLf)
                ' Header for the six temperature and duty-cycle rows that follow, each read from
                ' the numbered frmMain labels.
                lineStr = "Tx Start Temp.(C), Tx Stop Temp.(C), Tx On time (Sec), Tx Off time (Sec), Duty Cycle (%)" & vbCrLf
                .AppendText(lineStr)

                ' Each row starts with five spaces and pads to lengths 26, 42, 61 and 78 before
                ' the next field, because PadwithSpaces stops one past its target. For example,
                ' five spaces plus a two-character start temperature is 7 long and gets 19 spaces
                ' to reach 26. A field that already reaches a column shifts the rest of the row
                ' right.
                lineStr = "     "
                lineStr = lineStr & frmMain.lblTempon1.Text
                PadwithSpaces(lineStr, 25)
                lineStr = lineStr & frmMain.lblTempoff1.Text
                PadwithSpaces(lineStr, 41)
                lineStr = lineStr & frmMain.lblTxon1.Text
                PadwithSpaces(lineStr, 60)
                lineStr = lineStr & frmMain.lblTxoff1.Text
                PadwithSpaces(lineStr, 77)
                lineStr = lineStr & frmMain.lblPercent1.Text & vbCrLf
                .AppendText(lineStr)

                lineStr = "     "
                lineStr = lineStr & frmMain.lblTempon2.Text
                PadwithSpaces(lineStr, 25)
                lineStr = lineStr & frmMain.lblTempoff2.Text
                PadwithSpaces(lineStr, 41)
                lineStr = lineStr & frmMain.lblTxon2.Text
                PadwithSpaces(lineStr, 60)
                lineStr = lineStr & frmMain.lblTxoff2.Text
                PadwithSpaces(lineStr, 77)
                lineStr = lineStr & frmMain.lblPercent2.Text & vbCrLf
                .AppendText(lineStr)

                lineStr = "     "
                lineStr = lineStr & frmMain.lblTempon3.Text
                PadwithSpaces(lineStr, 25)
                lineStr = lineStr & frmMain.lblTempoff3.Text
                PadwithSpaces(lineStr, 41)
                lineStr = lineStr & frmMain.lblTxon3.Text
                PadwithSpaces(lineStr, 60)
                lineStr = lineStr & frmMain.lblTxoff3.Text
                PadwithSpaces(lineStr, 77)
                lineStr = lineStr & frmMain.lblPercent3.Text & vbCrLf
                .AppendText(lineStr)

                lineStr = "     "
                lineStr = lineStr & frmMain.lblTempon4.Text
                PadwithSpaces(lineStr, 25)
                lineStr = lineStr & frmMain.lblTempoff4.Text
                PadwithSpaces(lineStr, 41)
                lineStr = lineStr & frmMain.lblTxon4.Text
                PadwithSpaces(lineStr, 60)
                lineStr = lineStr & frmMain.lblTxoff4.Text
                PadwithSpaces(lineStr, 77)
                lineStr = lineStr & frmMain.lblPercent4.Text & vbCrLf
                .AppendText(lineStr)

                lineStr = "     "
                lineStr = lineStr & frmMain.lblTempon5.Text
                PadwithSpaces(lineStr, 25)
                lineStr = lineStr & frmMain.lblTempoff5.Text
                PadwithSpaces(lineStr, 41)
                lineStr = lineStr & frmMain.lblTxon5.Text
                PadwithSpaces(lineStr, 60)
                lineStr = lineStr & frmMain.lblTxoff5.Text
                PadwithSpaces(lineStr, 77)
                lineStr = lineStr & frmMain.lblPercent5.Text & vbCrLf
                .AppendText(lineStr)

                lineStr = "     "
                lineStr = lineStr & frmMain.lblTempon6.Text
                PadwithSpaces(lineStr, 25)
                lineStr = lineStr & frmMain.lblTempoff6.Text
                PadwithSpaces(lineStr, 41)
                lineStr = lineStr & frmMain.lblTxon6.Text
                PadwithSpaces(lineStr, 60)
                lineStr = lineStr & frmMain.lblTxoff6.Text
                PadwithSpaces(lineStr, 77)
                lineStr = lineStr & frmMain.lblPercent6.Text & vbCrLf
                .AppendText(lineStr)
            End If

        End With

    End Sub
    ''' <summary>
    ''' Draws one page per call: it takes the text from offset j, lets GDI+ fit whole lines into the
    ''' printable rectangle, and moves j past what was drawn. The framework keeps calling while
    ''' HasMorePages is True. Courier New is monospaced, which keeps the space-padded columns
    ''' aligned.
    ''' </summary>
    Public Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim StrForm As StringFormat
        Dim aFont As Font = New Font("Courier New", 8)

        Dim lineCount As Int32
        Dim charsFitted As Int32
        Dim linesPerPage As Int32
        Dim PgHeight As Int32
        Dim PgWidth As Int32
        Dim leftMargin As Int32
        Dim topMargin As Int32

        Dim pgsettings As System.Drawing.Printing.PageSettings

        ' Uses the document's default settings rather than e.PageSettings, so every page gets the
        ' same printable area.
        pgsettings = PrintDocument1.DefaultPageSettings
        PgHeight = pgsettings.PaperSize.Height - pgsettings.Margins.Top - pgsettings.Margins.Bottom
        PgWidth = pgsettings.PaperSize.Width - pgsettings.Margins.Left - pgsettings.Margins.Right
        leftMargin = pgsettings.Margins.Left
        topMargin = pgsettings.Margins.Top
        pgsettings = Nothing

        ' PaperSize keeps portrait dimensions, so the printable width and height are swapped for
        ' landscape.
        If PrintDocument1.DefaultPageSettings.Landscape Then
            Dim temp As Integer
            temp = PgHeight
            PgHeight = PgWidth
            PgWidth = temp
        End If

        linesPerPage = CInt(PgHeight / aFont.Height)

        Dim rectPrintingArea As New RectangleF(leftMargin, topMargin, PgWidth, PgHeight)
        ' LineLimit makes both measuring and drawing lay out only complete lines, so the count
        ' from MeasureString matches what DrawString puts on the page.
        StrForm = New StringFormat(StringFormatFlags.LineLimit)

        ' Mid is 1-based, so j + 1 starts at the first character not yet printed; charsFitted
        ' receives how many characters fit in the page size.
        e.Graphics.MeasureString(Mid(PBox.Text, j + 1), aFont, New SizeF(PgWidth, PgHeight), StrForm, charsFitted, lineCount)
        e.Graphics.DrawString(Mid(PBox.Text, j + 1), aFont, Brushes.Black, rectPrintingArea, StrForm)
        aFont.Dispose()
        StrForm.Dispose()

        ' For example, with 5000 characters and 3200 fitting on page one, j becomes 3200 and
        ' another page is requested. If the remaining 1800 fit, j reaches 5000 and the job ends.
        j = j + charsFitted

        If j < PBox.Text.Length Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            ' Resetting here readies j for the next preview or print, which then starts from the
            ' beginning of PBox.
            j = 0
        End If
    End Sub

End Module
