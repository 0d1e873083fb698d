Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.tlpDMR_Settings.Controls.Add(Me.LblRptTXFreq, 0, 0)
        Me.tlpDMR_Settings.Controls.Add(Me.LblRptRXFreq, 0, 1)
        Me.tlpDMR_Settings.Controls.Add(Me.lblCallHangTime, 0, 3)
        Me.tlpDMR_Settings.Controls.Add(Me.rtbCallHangTime, 1, 3)
        Me.tlpDMR_Settings.Controls.Add(Me.lblCallHangTimeUOM, 2, 3)
        Me.tlpDMR_Settings.Controls.Add(Me.lblRepeaterHangTime, 0, 4)
        Me.tlpDMR_Settings.Controls.Add(Me.rtbRepeaterHangTime, 1, 4)
        Me.tlpDMR_Settings.Controls.Add(Me.lblRepeaterHangTimeUOM, 2, 4)
        Me.tlpDMR_Settings.Location = New System.Drawing.Point(3, 3)
        Me.tlpDMR_Settings.Name = "tlpDMR_Settings"
        Me.tlpDMR_Settings.RowCount = 6
        Me.tlpDMR_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpDMR_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpDMR_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpDMR_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpDMR_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpDMR_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpDMR_Settings.Size = New System.Drawing.Size(362, 192)
        Me.tlpDMR_Settings.TabIndex = 0
        '
        'rtbRxFreq
        '
        Me.rtbRxFreq.AccessibleName = "rtbRxFreq"
        Me.rtbRxFreq.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.rtbRxFreq.MaxLength = 10
        Me.rtbRxFreq.Name = "rtbRxFreq"
        Me.rtbRxFreq.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbRxFreq.Size = New System.Drawing.Size(90, 20)
        Me.rtbRxFreq.TabIndex = 1
        Me.rtbRxFreq.Text = ""
        '
        'LblRXUnits
        '
        Me.LblRXUnits.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRXUnits.Name = "LblRXUnits"
        Me.LblRXUnits.Size = New System.Drawing.Size(60, 15)
        Me.LblRXUnits.TabIndex = 2
        Me.LblRXUnits.Text = "MHz"
        '
        'rtbTxFreq
        '
        Me.rtbTxFreq.AccessibleName = "rtbTxFreq"
        Me.rtbTxFreq.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.rtbTxFreq.MaxLength = 10
        Me.rtbTxFreq.Name = "rtbTxFreq"
        Me.rtbTxFreq.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbTxFreq.Size = New System.Drawing.Size(90, 20)
        Me.rtbTxFreq.TabIndex = 0
        Me.rtbTxFreq.Text = ""
        '
        'LblTXUnits
        '
        Me.LblTXUnits.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblTXUnits.Name = "LblTXUnits"
        Me.LblTXUnits.Size = New System.Drawing.Size(60, 15)
        Me.LblTXUnits.TabIndex = 3
        Me.LblTXUnits.Text = "MHz"
        '
        'LblTXTimeOutTimerUnits
        '
        Me.LblTXTimeOutTimerUnits.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblTXTimeOutTimerUnits.Name = "LblTXTimeOutTimerUnits"
        Me.LblTXTimeOutTimerUnits.Size = New System.Drawing.Size(60, 15)
        Me.LblTXTimeOutTimerUnits.TabIndex = 4
        Me.LblTXTimeOutTimerUnits.Text = "min"
        '
        'lbl_ColorCode
        '
        Me.lbl_ColorCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_ColorCode.Name = "lbl_ColorCode"
        Me.lbl_ColorCode.Size = New System.Drawing.Size(200, 15)
        Me.lbl_ColorCode.TabIndex = 5
        Me.lbl_ColorCode.Text = "Color Code"
        '
        'cmb_ColorCode
        '
        Me.cmb_ColorCode.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmb_ColorCode.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        Me.cmb_ColorCode.Name = "cmb_ColorCode"
        Me.cmb_ColorCode.Size = New System.Drawing.Size(60, 23)
        Me.cmb_ColorCode.TabIndex = 6
        Me.cmb_ColorCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LblTXTimeOutTimer
        '
        Me.LblTXTimeOutTimer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblTXTimeOutTimer.Name = "LblTXTimeOutTimer"
        Me.LblTXTimeOutTimer.Size = New System.Drawing.Size(200, 15)
        Me.LblTXTimeOutTimer.TabIndex = 7
        Me.LblTXTimeOutTimer.Text = "TX Time Out Timer"
        '
        'rtbTXTimeOutTimer
        '
        Me.rtbTXTimeOutTimer.AccessibleName = "rtbTXTimeOutTimer"
        Me.rtbTXTimeOutTimer.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.rtbTXTimeOutTimer.MaxLength = 3
        Me.rtbTXTimeOutTimer.Name = "rtbTXTimeOutTimer"
        Me.rtbTXTimeOutTimer.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbTXTimeOutTimer.Size = New System.Drawing.Size(60, 20)
        Me.rtbTXTimeOutTimer.TabIndex = 8
        Me.rtbTXTimeOutTimer.Tag = "I|0|255|"
        Me.rtbTXTimeOutTimer.Text = ""
        '
        'LblRptTXFreq
        '
        Me.LblRptTXFreq.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRptTXFreq.Name = "LblRptTXFreq"
        Me.LblRptTXFreq.Size = New System.Drawing.Size(200, 15)
        Me.LblRptTXFreq.TabIndex = 9
        Me.LblRptTXFreq.Text = "Repeater TX Frequency"
        '
        'LblRptRXFreq
        '
        Me.LblRptRXFreq.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRptRXFreq.Name = "LblRptRXFreq"
        Me.LblRptRXFreq.Size = New System.Drawing.Size(200, 15)
        Me.LblRptRXFreq.TabIndex = 10
        Me.LblRptRXFreq.Text = "Repeater RX Frequency"
        '
        'lblCallHangTime
        '
        Me.lblCallHangTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCallHangTime.Name = "lblCallHangTime"
        Me.lblCallHangTime.Size = New System.Drawing.Size(200, 15)
        Me.lblCallHangTime.TabIndex = 11
        Me.lblCallHangTime.Text = "Call Hang Time"
        '
        'lblRepeaterHangTime
        '
        Me.lblRepeaterHangTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRepeaterHangTime.Name = "lblRepeaterHangTime"
        Me.lblRepeaterHangTime.Size = New System.Drawing.Size(200, 15)
        Me.lblRepeaterHangTime.TabIndex = 12
        Me.lblRepeaterHangTime.Text = "Repeater Hang Time"
        '
        'rtbCallHangTime
        '
        Me.rtbCallHangTime.AccessibleName = "rtbCallHangTime"
        Me.rtbCallHangTime.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.rtbCallHangTime.MaxLength = 4
        Me.rtbCallHangTime.Name = "rtbCallHangTime"
        Me.rtbCallHangTime.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbCallHangTime.Size = New System.Drawing.Size(60, 20)
        Me.rtbCallHangTime.TabIndex = 13
        Me.rtbCallHangTime.Tag = "I|0|6000|"
        Me.rtbCallHangTime.Text = ""
        '
        'rtbRepeaterHangTime
        '
        Me.rtbRepeaterHangTime.AccessibleName = "rtbRepeaterHangTime"
        Me.rtbRepeaterHangTime.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.rtbRepeaterHangTime.MaxLength = 4
        Me.rtbRepeaterHangTime.Name = "rtbRepeaterHangTime"
        Me.rtbRepeaterHangTime.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbRepeaterHangTime.Size = New System.Drawing.Size(60, 20)
        Me.rtbRepeaterHangTime.TabIndex = 14
        Me.rtbRepeaterHangTime.Tag = "I|0|6000|"
        Me.rtbRepeaterHangTime.Text = ""
        '
        'lblCallHangTimeUOM
        '
        Me.lblCallHangTimeUOM.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCallHangTimeUOM.Name = "lblCallHangTimeUOM"
        Me.lblCallHangTimeUOM.Size = New System.Drawing.Size(60, 15)
        Me.lblCallHangTimeUOM.TabIndex = 15
        Me.lblCallHangTimeUOM.Text = "x100 mS"
        '
        'lblRepeaterHangTimeUOM
        '
        Me.lblRepeaterHangTimeUOM.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRepeaterHangTimeUOM.Name = "lblRepeaterHangTimeUOM"
        Me.lblRepeaterHangTimeUOM.Size = New System.Drawing.Size(60, 15)
        Me.lblRepeaterHangTimeUOM.TabIndex = 16
        Me.lblRepeaterHangTimeUOM.Text = "x100 mS"
        '
        'lblRepeaterInfo
        '
        Me.lblRepeaterInfo.Location = New System.Drawing.Point(31, 15)
        Me.lblRepeaterInfo.Name = "lblRepeaterInfo"
        Me.lblRepeaterInfo.Size = New System.Drawing.Size(150, 15)
        Me.lblRepeaterInfo.TabIndex = 127
        Me.lblRepeaterInfo.Text = "Repeater Information"
        '
        'pnlRepeaterInfo
        '
        Me.pnlRepeaterInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRepeaterInfo.Controls.Add(Me.lbllSerialNumber)
        Me.pnlRepeaterInfo.Controls.Add(Me.LblCustomerID)
        Me.pnlRepeaterInfo.Controls.Add(Me.rtbCustID)
        Me.pnlRepeaterInfo.Location = New System.Drawing.Point(12, 24)
        Me.pnlRepeaterInfo.Name = "pnlRepeaterInfo"
        Me.pnlRepeaterInfo.Size = New System.Drawing.Size(370, 65)
        Me.pnlRepeaterInfo.TabIndex = 126
        '
        'lbllSerialNumber
        '
        Me.lbllSerialNumber.AccessibleDescription = "Serial Number: "
        Me.lbllSerialNumber.Location = New System.Drawing.Point(8, 10)
        Me.lbllSerialNumber.Name = "lbllSerialNumber"
        Me.lbllSerialNumber.Size = New System.Drawing.Size(300, 15)
        Me.lbllSerialNumber.TabIndex = 0
        Me.lbllSerialNumber.Text = "Serial Number: "
        '
        'LblCustomerID
        '
        Me.LblCustomerID.Location = New System.Drawing.Point(8, 37)
        Me.LblCustomerID.Name = "LblCustomerID"
        Me.LblCustomerID.Size = New System.Drawing.Size(90, 15)
        Me.LblCustomerID.TabIndex = 1
        Me.LblCustomerID.Text = "Customer ID"
        '
        'rtbCustID
        '
        Me.rtbCustID.AccessibleName = "rtbCustID"
        Me.rtbCustID.Location = New System.Drawing.Point(100, 34)
        Me.rtbCustID.MaxLength = 35
        Me.rtbCustID.Name = "rtbCustID"
        Me.rtbCustID.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbCustID.Size = New System.Drawing.Size(258, 20)
        Me.rtbCustID.TabIndex = 2
        Me.rtbCustID.Text = ""
        Me.tpFrequency.Controls.Add(Me.lblRepeaterInfo)
        Me.tpFrequency.Controls.Add(Me.pnlRepeaterInfo)
        '
        'tpAutoAlignment
        '
        Me.tpAutoAlignment.BackColor = System.Drawing.SystemColors.Control
        Me.tpAutoAlignment.Controls.Add(Me.lblTXFrequency)
        Me.tpAutoAlignment.Controls.Add(Me.lblRXFreqTrim)
        Me.tpAutoAlignment.Controls.Add(Me.gbModemProtocol2)
        Me.tpAutoAlignment.Controls.Add(Me.btnAlignmentMode)
        Me.tpAutoAlignment.Controls.Add(Me.pnlTuneSel)
        Me.tpAutoAlignment.Controls.Add(Me.flpAlignment)
        Me.tpAutoAlignment.Location = New System.Drawing.Point(4, 24)
        Me.tpAutoAlignment.Name = "tpAutoAlignment"
        Me.tpAutoAlignment.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAutoAlignment.Size = New System.Drawing.Size(754, 446)
        Me.tpAutoAlignment.TabIndex = 1
        Me.tpAutoAlignment.Text = "Alignment"
        '
        'pnlTuneSel
        '
        Me.pnlTuneSel.Controls.Add(Me.btnFrequency)
        Me.pnlTuneSel.Controls.Add(Me.btnDevBal)
        Me.pnlTuneSel.Controls.Add(Me.btnMisc)
        Me.pnlTuneSel.Controls.Add(Me.btnCD_Cal)
        Me.pnlTuneSel.Controls.Add(Me.btnRepeaterMode)
        Me.pnlTuneSel.Controls.Add(Me.btnRecallAux)
        Me.pnlTuneSel.Controls.Add(Me.btnTuneHelp)
        Me.pnlTuneSel.Location = New System.Drawing.Point(3, 88)
        Me.pnlTuneSel.Name = "pnlTuneSel"
        Me.pnlTuneSel.Size = New System.Drawing.Size(124, 352)
        Me.pnlTuneSel.TabIndex = 3
        '
        'btnFrequency
        '
        Me.btnFrequency.Location = New System.Drawing.Point(3, 3)
        Me.btnFrequency.Name = "btnFrequency"
        Me.btnFrequency.Size = New System.Drawing.Size(116, 36)
        Me.btnFrequency.TabIndex = 0
        Me.btnFrequency.Text = "Frequency"
        Me.btnFrequency.UseVisualStyleBackColor = True
        '
        'btnDevBal
        '
        Me.btnDevBal.Location = New System.Drawing.Point(3, 45)
        Me.btnDevBal.Name = "btnDevBal"
        Me.btnDevBal.Size = New System.Drawing.Size(116, 36)
        Me.btnDevBal.TabIndex = 1
        Me.btnDevBal.Text = "Deviation / Balance"
        Me.btnDevBal.UseVisualStyleBackColor = True
        '
        'btnMisc
        '
        Me.btnMisc.Location = New System.Drawing.Point(3, 87)
        Me.btnMisc.Name = "btnMisc"
        Me.btnMisc.Size = New System.Drawing.Size(116, 36)
        Me.btnMisc.TabIndex = 2
        Me.btnMisc.Text = "Misc"
        Me.btnMisc.UseVisualStyleBackColor = True
        '
        'btnCD_Cal
        '
        Me.btnCD_Cal.AccessibleDescription = "CarrierDetect"
        Me.btnCD_Cal.Location = New System.Drawing.Point(3, 129)
        Me.btnCD_Cal.Name = "btnCD_Cal"
        Me.btnCD_Cal.Size = New System.Drawing.Size(116, 36)
        Me.btnCD_Cal.TabIndex = 3
        Me.btnCD_Cal.Text = "Carrier Detect"
        Me.btnCD_Cal.UseVisualStyleBackColor = True
        '
        'btnRepeaterMode
        '
        Me.btnRepeaterMode.Location = New System.Drawing.Point(3, 171)
        Me.btnRepeaterMode.Name = "btnRepeaterMode"
        Me.btnRepeaterMode.Size = New System.Drawing.Size(116, 36)
        Me.btnRepeaterMode.TabIndex = 4
        Me.btnRepeaterMode.Text = "Repeater Mode"
        Me.btnRepeaterMode.UseVisualStyleBackColor = True
        '
        'btnRecallAux
        '
        Me.btnRecallAux.Location = New System.Drawing.Point(3, 213)
        Me.btnRecallAux.Name = "btnRecallAux"
        Me.btnRecallAux.Size = New System.Drawing.Size(116, 36)
        Me.btnRecallAux.TabIndex = 5
        Me.btnRecallAux.Text = "Recall Factory Settings"
        Me.btnRecallAux.UseVisualStyleBackColor = True
        '
        'btnTuneHelp
        '
        Me.btnTuneHelp.Location = New System.Drawing.Point(3, 255)
        Me.btnTuneHelp.Name = "btnTuneHelp"
        Me.btnTuneHelp.Size = New System.Drawing.Size(116, 36)
        Me.btnTuneHelp.TabIndex = 6
        Me.btnTuneHelp.Text = "Help"
        Me.btnTuneHelp.UseVisualStyleBackColor = True
        '
        'flpAlignment
        '
        Me.flpAlignment.Controls.Add(Me.pnlFreqAlign)
        Me.flpAlignment.Controls.Add(Me.pnlDevBalAlign)
        Me.flpAlignment.Controls.Add(Me.pnlMisc)
        Me.flpAlignment.Controls.Add(Me.pnlCD_Cal)
        Me.flpAlignment.Location = New System.Drawing.Point(130, 88)
        Me.flpAlignment.Name = "flpAlignment"
        Me.flpAlignment.Size = New System.Drawing.Size(620, 352)
        Me.flpAlignment.TabIndex = 4
        '
        'pnlFreqAlign
        '
        Me.pnlFreqAlign.Controls.Add(Me.lblFreqOnAlignmemt)
        Me.pnlFreqAlign.Controls.Add(Me.rbczero1)
        Me.pnlFreqAlign.Controls.Add(Me.rbCplus1)
        Me.pnlFreqAlign.Controls.Add(Me.rbCminus1)
        Me.pnlFreqAlign.Controls.Add(Me.lblFreqOnRepeater)
        Me.pnlFreqAlign.Controls.Add(Me.rbCentrFreq)
        Me.pnlFreqAlign.Controls.Add(Me.rbHighPower)
        Me.pnlFreqAlign.Controls.Add(Me.rbLowPower)
        Me.pnlFreqAlign.Controls.Add(Me.gbCtrim1)
        Me.pnlFreqAlign.Controls.Add(Me.gbPower)
        Me.pnlFreqAlign.Controls.Add(Me.gbLowPwrTblPot)
        Me.pnlFreqAlign.Name = "pnlFreqAlign"
        Me.pnlFreqAlign.Size = New System.Drawing.Size(612, 344)
        Me.pnlFreqAlign.TabIndex = 0
        '
        'lblFreqOnAlignmemt
        '
        Me.lblFreqOnAlignmemt.Location = New System.Drawing.Point(8, 5)
        Me.lblFreqOnAlignmemt.Name = "lblFreqOnAlignmemt"
        Me.lblFreqOnAlignmemt.Size = New System.Drawing.Size(245, 15)
        Me.lblFreqOnAlignmemt.TabIndex = 0
        Me.lblFreqOnAlignmemt.Text = "Trims on the alignment frequencies"
        '
        'rbczero1
        '
        Me.rbczero1.AccessibleDescription = "FreqTrim"
        Me.rbczero1.Location = New System.Drawing.Point(20, 25)
        Me.rbczero1.Name = "rbczero1"
        Me.rbczero1.Size = New System.Drawing.Size(230, 19)
        Me.rbczero1.TabIndex = 1
        Me.rbczero1.Text = "Frequency Trim C0"
        Me.rbczero1.UseVisualStyleBackColor = True
        '
        'rbCplus1
        '
        Me.rbCplus1.AccessibleDescription = "FreqTrim"
        Me.rbCplus1.Location = New System.Drawing.Point(20, 50)
        Me.rbCplus1.Name = "rbCplus1"
        Me.rbCplus1.Size = New System.Drawing.Size(230, 19)
        Me.rbCplus1.TabIndex = 2
        Me.rbCplus1.Text = "Frequency Trim C+"
        Me.rbCplus1.UseVisualStyleBackColor = True
        '
        'rbCminus1
        '
        Me.rbCminus1.AccessibleDescription = "FreqTrim"
        Me.rbCminus1.Location = New System.Drawing.Point(20, 75)
        Me.rbCminus1.Name = "rbCminus1"
        Me.rbCminus1.Size = New System.Drawing.Size(230, 19)
        Me.rbCminus1.TabIndex = 3
        Me.rbCminus1.Text = "Frequency Trim C-"
        Me.rbCminus1.UseVisualStyleBackColor = True
        '
        'lblFreqOnRepeater
        '
        Me.lblFreqOnRepeater.Location = New System.Drawing.Point(8, 110)
        Me.lblFreqOnRepeater.Name = "lblFreqOnRepeater"
        Me.lblFreqOnRepeater.Size = New System.Drawing.Size(245, 15)
        Me.lblFreqOnRepeater.TabIndex = 4
        Me.lblFreqOnRepeater.Text = "Trim on the repeater's frequencies"
        '
        'rbCentrFreq
        '
        Me.rbCentrFreq.AccessibleDescription = "CenterFreq"
        Me.rbCentrFreq.Location = New System.Drawing.Point(20, 130)
        Me.rbCentrFreq.Name = "rbCentrFreq"
        Me.rbCentrFreq.Size = New System.Drawing.Size(230, 19)
        Me.rbCentrFreq.TabIndex = 5
        Me.rbCentrFreq.Text = "Center Frequency"
        Me.rbCentrFreq.UseVisualStyleBackColor = True
        '
        'rbHighPower
        '
        Me.rbHighPower.AccessibleDescription = "Power"
        Me.rbHighPower.Location = New System.Drawing.Point(20, 205)
        Me.rbHighPower.Name = "rbHighPower"
        Me.rbHighPower.Size = New System.Drawing.Size(230, 19)
        Me.rbHighPower.TabIndex = 6
        Me.rbHighPower.Text = "High Power"
        Me.rbHighPower.UseVisualStyleBackColor = True
        '
        'rbLowPower
        '
        Me.rbLowPower.AccessibleDescription = "Power"
        Me.rbLowPower.Location = New System.Drawing.Point(20, 270)
        Me.rbLowPower.Name = "rbLowPower"
        Me.rbLowPower.Size = New System.Drawing.Size(230, 19)
        Me.rbLowPower.TabIndex = 7
        Me.rbLowPower.Text = "Low Power"
        Me.rbLowPower.UseVisualStyleBackColor = True
        '
        'gbCtrim1
        '
        Me.gbCtrim1.Controls.Add(Me.gbRxTrim1)
        Me.gbCtrim1.Controls.Add(Me.gbTxTrim1)
        Me.gbCtrim1.Location = New System.Drawing.Point(260, 5)
        Me.gbCtrim1.Name = "gbCtrim1"
        Me.gbCtrim1.Size = New System.Drawing.Size(340, 142)
        Me.gbCtrim1.TabIndex = 8
        Me.gbCtrim1.TabStop = False
        Me.gbCtrim1.Text = "Frequency Trim"
        '
        'gbRxTrim1
        '
        Me.gbRxTrim1.Controls.Add(Me.hsRXFreq1)
        Me.gbRxTrim1.Controls.Add(Me.rtbRXFreqTrim)
        Me.gbRxTrim1.Location = New System.Drawing.Point(8, 18)
        Me.gbRxTrim1.Name = "gbRxTrim1"
        Me.gbRxTrim1.Size = New System.Drawing.Size(324, 54)
        Me.gbRxTrim1.TabIndex = 0
        Me.gbRxTrim1.TabStop = False
        Me.gbRxTrim1.Text = "RX Trim"
        '
        'hsRXFreq1
        '
        Me.hsRXFreq1.Location = New System.Drawing.Point(7, 24)
        Me.hsRXFreq1.Maximum = 136
        Me.hsRXFreq1.Minimum = -128
        Me.hsRXFreq1.Name = "hsRXFreq1"
        Me.hsRXFreq1.Size = New System.Drawing.Size(230, 17)
        Me.hsRXFreq1.TabIndex = 0
        Me.hsRXFreq1.TabStop = True
        Me.hsRXFreq1.Tag = "I|-128|127|"
        '
        'rtbRXFreqTrim
        '
        Me.rtbRXFreqTrim.AccessibleName = "rtbFreqTrim"
        Me.rtbRXFreqTrim.Location = New System.Drawing.Point(250, 20)
        Me.rtbRXFreqTrim.MaxLength = 4
        Me.rtbRXFreqTrim.Name = "rtbRXFreqTrim"
        Me.rtbRXFreqTrim.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbRXFreqTrim.Size = New System.Drawing.Size(50, 21)
        Me.rtbRXFreqTrim.TabIndex = 1
        Me.rtbRXFreqTrim.Tag = "I|-128|127|"
        Me.rtbRXFreqTrim.Text = ""
        '
        'gbTxTrim1
        '
        Me.gbTxTrim1.Controls.Add(Me.hsTXFreq1)
        Me.gbTxTrim1.Controls.Add(Me.rtbTXFreqTrim)
        Me.gbTxTrim1.Enabled = False
        Me.gbTxTrim1.Location = New System.Drawing.Point(8, 80)
        Me.gbTxTrim1.Name = "gbTxTrim1"
        Me.gbTxTrim1.Size = New System.Drawing.Size(324, 54)
        Me.gbTxTrim1.TabIndex = 1
        Me.gbTxTrim1.TabStop = False
        Me.gbTxTrim1.Text = "TX Trim"
        '
        'hsTXFreq1
        '
        Me.hsTXFreq1.Location = New System.Drawing.Point(7, 24)
        Me.hsTXFreq1.Maximum = 136
        Me.hsTXFreq1.Minimum = -128
        Me.hsTXFreq1.Name = "hsTXFreq1"
        Me.hsTXFreq1.Size = New System.Drawing.Size(230, 17)
        Me.hsTXFreq1.TabIndex = 0
        Me.hsTXFreq1.TabStop = True
        Me.hsTXFreq1.Tag = "I|-128|127|"
        '
        'rtbTXFreqTrim
        '
        Me.rtbTXFreqTrim.AccessibleName = "rtbFreqTrim"
        Me.rtbTXFreqTrim.Location = New System.Drawing.Point(250, 20)
        Me.rtbTXFreqTrim.MaxLength = 4
        Me.rtbTXFreqTrim.Name = "rtbTXFreqTrim"
        Me.rtbTXFreqTrim.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbTXFreqTrim.Size = New System.Drawing.Size(50, 21)
        Me.rtbTXFreqTrim.TabIndex = 1
        Me.rtbTXFreqTrim.Tag = "I|-128|127|"
        Me.rtbTXFreqTrim.Text = ""
        '
        'gbPower
        '
        Me.gbPower.Controls.Add(Me.hsPwrTblPot)
        Me.gbPower.Controls.Add(Me.rtbPwrTblPot)
        Me.gbPower.Location = New System.Drawing.Point(260, 190)
        Me.gbPower.Name = "gbPower"
        Me.gbPower.Size = New System.Drawing.Size(340, 54)
        Me.gbPower.TabIndex = 9
        Me.gbPower.TabStop = False
        Me.gbPower.Text = "High Power Level"
        '
        'hsPwrTblPot
        '
        Me.hsPwrTblPot.Location = New System.Drawing.Point(7, 24)
        Me.hsPwrTblPot.Maximum = 264
        Me.hsPwrTblPot.Minimum = 0
        Me.hsPwrTblPot.Name = "hsPwrTblPot"
        Me.hsPwrTblPot.Size = New System.Drawing.Size(230, 17)
        Me.hsPwrTblPot.TabIndex = 0
        Me.hsPwrTblPot.TabStop = True
        Me.hsPwrTblPot.Tag = "D|0|255|"
        '
        'rtbPwrTblPot
        '
        Me.rtbPwrTblPot.AccessibleName = "rtbPwrTblPot"
        Me.rtbPwrTblPot.Location = New System.Drawing.Point(250, 20)
        Me.rtbPwrTblPot.MaxLength = 3
        Me.rtbPwrTblPot.Name = "rtbPwrTblPot"
        Me.rtbPwrTblPot.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbPwrTblPot.Size = New System.Drawing.Size(50, 21)
        Me.rtbPwrTblPot.TabIndex = 1
        Me.rtbPwrTblPot.Tag = "D|0|255|"
        Me.rtbPwrTblPot.Text = ""
        '
        'gbLowPwrTblPot
        '
        Me.gbLowPwrTblPot.Controls.Add(Me.hsLowPwrTblPot)
        Me.gbLowPwrTblPot.Controls.Add(Me.rtbLowPwrTblPot)
        Me.gbLowPwrTblPot.Location = New System.Drawing.Point(260, 255)
        Me.gbLowPwrTblPot.Name = "gbLowPwrTblPot"
        Me.gbLowPwrTblPot.Size = New System.Drawing.Size(340, 54)
        Me.gbLowPwrTblPot.TabIndex = 10
        Me.gbLowPwrTblPot.TabStop = False
        Me.gbLowPwrTblPot.Text = "Low Power Level"
        '
        'hsLowPwrTblPot
        '
        Me.hsLowPwrTblPot.Location = New System.Drawing.Point(7, 24)
        Me.hsLowPwrTblPot.Maximum = 264
        Me.hsLowPwrTblPot.Minimum = 0
        Me.hsLowPwrTblPot.Name = "hsLowPwrTblPot"
        Me.hsLowPwrTblPot.Size = New System.Drawing.Size(230, 17)
        Me.hsLowPwrTblPot.TabIndex = 0
        Me.hsLowPwrTblPot.TabStop = True
        Me.hsLowPwrTblPot.Tag = "D|0|255|"
        '
        'rtbLowPwrTblPot
        '
        Me.rtbLowPwrTblPot.AccessibleName = "rtbLowPwrTblPot"
        Me.rtbLowPwrTblPot.Location = New System.Drawing.Point(250, 20)
        Me.rtbLowPwrTblPot.MaxLength = 3
        Me.rtbLowPwrTblPot.Name = "rtbLowPwrTblPot"
        Me.rtbLowPwrTblPot.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbLowPwrTblPot.Size = New System.Drawing.Size(50, 21)
        Me.rtbLowPwrTblPot.TabIndex = 1
        Me.rtbLowPwrTblPot.Tag = "D|0|255|"
        Me.rtbLowPwrTblPot.Text = ""
        '
        'pnlDevBalAlign
        '
        Me.pnlDevBalAlign.Controls.Add(Me.lblModOnAlignmemt)
        Me.pnlDevBalAlign.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlDevBalAlign.Controls.Add(Me.lblModOnRepeater)
        Me.pnlDevBalAlign.Name = "pnlDevBalAlign"
        Me.pnlDevBalAlign.Size = New System.Drawing.Size(612, 344)
        Me.pnlDevBalAlign.TabIndex = 1
        Me.pnlDevBalAlign.Visible = False
        '
        'lblModOnAlignmemt
        '
        Me.lblModOnAlignmemt.Location = New System.Drawing.Point(8, 5)
        Me.lblModOnAlignmemt.Name = "lblModOnAlignmemt"
        Me.lblModOnAlignmemt.Size = New System.Drawing.Size(400, 15)
        Me.lblModOnAlignmemt.TabIndex = 0
        Me.lblModOnAlignmemt.Text = "Auto alignment at the 470 and 450 MHz points"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.Controls.Add(Me.rbAutoBalU1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.gbABALH1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.rbAutoDevU1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.gbADEVH1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.rbAutoBalL1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.gbABALL1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.rbAutoDevL1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.gbADEVL1, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.rbCustomDev, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.gbCustomDEV, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.rbCustomBal, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.gbCustomBal, 1, 5)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(612, 250)
        Me.TableLayoutPanel1.TabIndex = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 329.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 280.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        '
        'lblModOnRepeater
        '
        Me.lblModOnRepeater.Location = New System.Drawing.Point(8, 282)
        Me.lblModOnRepeater.Name = "lblModOnRepeater"
        Me.lblModOnRepeater.Size = New System.Drawing.Size(400, 15)
        Me.lblModOnRepeater.TabIndex = 2
        Me.lblModOnRepeater.Text = "Custom alignment on the repeater's TX frequency"
        '
        'rbCustomDev
        '
        Me.rbCustomDev.AccessibleDescription = "CustDeviation"
        Me.rbCustomDev.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbCustomDev.Name = "rbCustomDev"
        Me.rbCustomDev.Size = New System.Drawing.Size(285, 19)
        Me.rbCustomDev.TabIndex = 5
        Me.rbCustomDev.Text = "Deviation on TX frequency"
        Me.rbCustomDev.UseVisualStyleBackColor = True
        '
        'gbCustomDEV
        '
        Me.gbCustomDEV.Controls.Add(Me.hsCustDev)
        Me.gbCustomDEV.Controls.Add(Me.rtbDev)
        Me.gbCustomDEV.Enabled = False
        Me.gbCustomDEV.Name = "gbCustomDEV"
        Me.gbCustomDEV.Size = New System.Drawing.Size(274, 33)
        Me.gbCustomDEV.TabIndex = 10
        Me.gbCustomDEV.TabStop = False
        Me.gbCustomDEV.Text = "Deviation Alignment"
        '
        'hsCustDev
        '
        Me.hsCustDev.Location = New System.Drawing.Point(7, 15)
        Me.hsCustDev.Maximum = 264
        Me.hsCustDev.Name = "hsCustDev"
        Me.hsCustDev.Size = New System.Drawing.Size(174, 15)
        Me.hsCustDev.TabIndex = 0
        Me.hsCustDev.TabStop = True
        Me.hsCustDev.Tag = "D|0|255|"
        '
        'rtbDev
        '
        Me.rtbDev.AccessibleName = "rtbDev"
        Me.rtbDev.BackColor = System.Drawing.Color.Lime
        Me.rtbDev.Location = New System.Drawing.Point(226, 10)
        Me.rtbDev.MaxLength = 3
        Me.rtbDev.Name = "rtbDev"
        Me.rtbDev.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbDev.Size = New System.Drawing.Size(45, 21)
        Me.rtbDev.TabIndex = 1
        Me.rtbDev.Tag = "D|0|255|"
        Me.rtbDev.Text = ""
        '
        'gbADEVL1
        '
        Me.gbADEVL1.Controls.Add(Me.hsADEVL1)
        Me.gbADEVL1.Controls.Add(Me.rtbADEVL1)
        Me.gbADEVL1.Name = "gbADEVL1"
        Me.gbADEVL1.Size = New System.Drawing.Size(274, 33)
        Me.gbADEVL1.TabIndex = 0
        Me.gbADEVL1.TabStop = False
        Me.gbADEVL1.Text = "Deviation"
        '
        'hsADEVL1
        '
        Me.hsADEVL1.Location = New System.Drawing.Point(7, 15)
        Me.hsADEVL1.Maximum = 264
        Me.hsADEVL1.Name = "hsADEVL1"
        Me.hsADEVL1.Size = New System.Drawing.Size(174, 15)
        Me.hsADEVL1.TabIndex = 0
        Me.hsADEVL1.TabStop = True
        Me.hsADEVL1.Tag = "D|0|255|"
        '
        'rtbADEVL1
        '
        Me.rtbADEVL1.AccessibleName = "rtbADEVL1"
        Me.rtbADEVL1.BackColor = System.Drawing.Color.Lime
        Me.rtbADEVL1.Location = New System.Drawing.Point(226, 10)
        Me.rtbADEVL1.MaxLength = 3
        Me.rtbADEVL1.Name = "rtbADEVL1"
        Me.rtbADEVL1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbADEVL1.Size = New System.Drawing.Size(45, 21)
        Me.rtbADEVL1.TabIndex = 1
        Me.rtbADEVL1.Tag = "D|0|255|"
        Me.rtbADEVL1.Text = ""
        '
        'gbADEVH1
        '
        Me.gbADEVH1.Controls.Add(Me.hsADEVH1)
        Me.gbADEVH1.Controls.Add(Me.rtbADEVH1)
        Me.gbADEVH1.Name = "gbADEVH1"
        Me.gbADEVH1.Size = New System.Drawing.Size(274, 33)
        Me.gbADEVH1.TabIndex = 0
        Me.gbADEVH1.TabStop = False
        Me.gbADEVH1.Text = "Deviation"
        '
        'hsADEVH1
        '
        Me.hsADEVH1.Location = New System.Drawing.Point(7, 15)
        Me.hsADEVH1.Maximum = 264
        Me.hsADEVH1.Name = "hsADEVH1"
        Me.hsADEVH1.Size = New System.Drawing.Size(174, 15)
        Me.hsADEVH1.TabIndex = 0
        Me.hsADEVH1.TabStop = True
        Me.hsADEVH1.Tag = "D|0|255|"
        '
        'rtbADEVH1
        '
        Me.rtbADEVH1.AccessibleName = "rtbADEVH1"
        Me.rtbADEVH1.BackColor = System.Drawing.Color.Lime
        Me.rtbADEVH1.Location = New System.Drawing.Point(226, 10)
        Me.rtbADEVH1.MaxLength = 3
        Me.rtbADEVH1.Name = "rtbADEVH1"
        Me.rtbADEVH1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbADEVH1.Size = New System.Drawing.Size(45, 21)
        Me.rtbADEVH1.TabIndex = 1
        Me.rtbADEVH1.Tag = "D|0|255|"
        Me.rtbADEVH1.Text = ""
        '
        'pnlMisc
        '
        Me.pnlMisc.Controls.Add(Me.rbIF_Trim)
        Me.pnlMisc.Controls.Add(Me.gbRXOffset)
        Me.pnlMisc.Controls.Add(Me.rbCWID_Lvl)
        Me.pnlMisc.Controls.Add(Me.gbCDW_Lvl)
        Me.pnlMisc.Name = "pnlMisc"
        Me.pnlMisc.Size = New System.Drawing.Size(612, 344)
        Me.pnlMisc.TabIndex = 2
        Me.pnlMisc.Visible = False
        '
        'rbIF_Trim
        '
        Me.rbIF_Trim.AccessibleDescription = "IFTrim"
        Me.rbIF_Trim.Checked = True
        Me.rbIF_Trim.Location = New System.Drawing.Point(20, 20)
        Me.rbIF_Trim.Name = "rbIF_Trim"
        Me.rbIF_Trim.Size = New System.Drawing.Size(230, 19)
        Me.rbIF_Trim.TabIndex = 0
        Me.rbIF_Trim.Text = "IF (2nd LO) Trim"
        Me.rbIF_Trim.UseVisualStyleBackColor = True
        '
        'gbRXOffset
        '
        Me.gbRXOffset.Controls.Add(Me.hsIFtrim)
        Me.gbRXOffset.Controls.Add(Me.rtbIF_trim)
        Me.gbRXOffset.Location = New System.Drawing.Point(260, 5)
        Me.gbRXOffset.Name = "gbRXOffset"
        Me.gbRXOffset.Size = New System.Drawing.Size(340, 54)
        Me.gbRXOffset.TabIndex = 1
        Me.gbRXOffset.TabStop = False
        Me.gbRXOffset.Text = "IF Trim"
        '
        'hsIFtrim
        '
        Me.hsIFtrim.Location = New System.Drawing.Point(7, 24)
        Me.hsIFtrim.Maximum = 136
        Me.hsIFtrim.Minimum = -128
        Me.hsIFtrim.Name = "hsIFtrim"
        Me.hsIFtrim.Size = New System.Drawing.Size(230, 17)
        Me.hsIFtrim.TabIndex = 0
        Me.hsIFtrim.TabStop = True
        Me.hsIFtrim.Tag = "I|-128|127|"
        '
        'rtbIF_trim
        '
        Me.rtbIF_trim.AccessibleName = "rtbIF_trim"
        Me.rtbIF_trim.Location = New System.Drawing.Point(250, 20)
        Me.rtbIF_trim.MaxLength = 4
        Me.rtbIF_trim.Name = "rtbIF_trim"
        Me.rtbIF_trim.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbIF_trim.Size = New System.Drawing.Size(50, 21)
        Me.rtbIF_trim.TabIndex = 1
        Me.rtbIF_trim.Tag = "I|-128|127|"
        Me.rtbIF_trim.Text = ""
        '
        'rbCWID_Lvl
        '
        Me.rbCWID_Lvl.AccessibleDescription = "CWIDLevel"
        Me.rbCWID_Lvl.Location = New System.Drawing.Point(20, 85)
        Me.rbCWID_Lvl.Name = "rbCWID_Lvl"
        Me.rbCWID_Lvl.Size = New System.Drawing.Size(230, 19)
        Me.rbCWID_Lvl.TabIndex = 2
        Me.rbCWID_Lvl.Text = "CW ID Level"
        Me.rbCWID_Lvl.UseVisualStyleBackColor = True
        '
        'gbCDW_Lvl
        '
        Me.gbCDW_Lvl.Controls.Add(Me.hsMorseCodeTrim)
        Me.gbCDW_Lvl.Controls.Add(Me.rtbMorseCodeTrim)
        Me.gbCDW_Lvl.Controls.Add(Me.btnSettingCWIDAmplitude1)
        Me.gbCDW_Lvl.Enabled = False
        Me.gbCDW_Lvl.Location = New System.Drawing.Point(260, 70)
        Me.gbCDW_Lvl.Name = "gbCDW_Lvl"
        Me.gbCDW_Lvl.Size = New System.Drawing.Size(340, 92)
        Me.gbCDW_Lvl.TabIndex = 3
        Me.gbCDW_Lvl.TabStop = False
        Me.gbCDW_Lvl.Text = "CW ID Level"
        '
        'hsMorseCodeTrim
        '
        Me.hsMorseCodeTrim.Location = New System.Drawing.Point(7, 24)
        Me.hsMorseCodeTrim.Maximum = 264
        Me.hsMorseCodeTrim.Minimum = 0
        Me.hsMorseCodeTrim.Name = "hsMorseCodeTrim"
        Me.hsMorseCodeTrim.Size = New System.Drawing.Size(230, 17)
        Me.hsMorseCodeTrim.TabIndex = 0
        Me.hsMorseCodeTrim.TabStop = True
        Me.hsMorseCodeTrim.Tag = "D|0|255|"
        '
        'rtbMorseCodeTrim
        '
        Me.rtbMorseCodeTrim.AccessibleName = "rtbMorseCodeTrim"
        Me.rtbMorseCodeTrim.Location = New System.Drawing.Point(250, 20)
        Me.rtbMorseCodeTrim.MaxLength = 3
        Me.rtbMorseCodeTrim.Name = "rtbMorseCodeTrim"
        Me.rtbMorseCodeTrim.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbMorseCodeTrim.Size = New System.Drawing.Size(50, 21)
        Me.rtbMorseCodeTrim.TabIndex = 1
        Me.rtbMorseCodeTrim.Tag = "D|0|255|"
        Me.rtbMorseCodeTrim.Text = ""
        '
        'btnSettingCWIDAmplitude1
        '
        Me.btnSettingCWIDAmplitude1.Location = New System.Drawing.Point(7, 52)
        Me.btnSettingCWIDAmplitude1.Name = "btnSettingCWIDAmplitude1"
        Me.btnSettingCWIDAmplitude1.Size = New System.Drawing.Size(180, 30)
        Me.btnSettingCWIDAmplitude1.TabIndex = 2
        Me.btnSettingCWIDAmplitude1.Text = "Set CWID Amplitude"
        Me.btnSettingCWIDAmplitude1.UseVisualStyleBackColor = True
        '
        'pnlCD_Cal
        '
        Me.pnlCD_Cal.Controls.Add(Me.gbCarriersSqCalib)
        Me.pnlCD_Cal.Controls.Add(Me.gbSetCarrierSq)
        Me.pnlCD_Cal.Name = "pnlCD_Cal"
        Me.pnlCD_Cal.Size = New System.Drawing.Size(612, 344)
        Me.pnlCD_Cal.TabIndex = 3
        Me.pnlCD_Cal.Visible = False
        '
        'gbCarriersSqCalib
        '
        Me.gbCarriersSqCalib.Controls.Add(Me.btCD_CAL_HI)
        Me.gbCarriersSqCalib.Controls.Add(Me.btCD_CAL_LOW)
        Me.gbCarriersSqCalib.Controls.Add(Me.lblCD_CAL_HI)
        Me.gbCarriersSqCalib.Controls.Add(Me.lblCD_CAL_LOW)
        Me.gbCarriersSqCalib.Location = New System.Drawing.Point(8, 5)
        Me.gbCarriersSqCalib.Name = "gbCarriersSqCalib"
        Me.gbCarriersSqCalib.Size = New System.Drawing.Size(300, 100)
        Me.gbCarriersSqCalib.TabIndex = 0
        Me.gbCarriersSqCalib.TabStop = False
        Me.gbCarriersSqCalib.Text = "Carrier Detect Calibration"
        '
        'btCD_CAL_HI
        '
        Me.btCD_CAL_HI.Location = New System.Drawing.Point(10, 20)
        Me.btCD_CAL_HI.Name = "btCD_CAL_HI"
        Me.btCD_CAL_HI.Size = New System.Drawing.Size(120, 30)
        Me.btCD_CAL_HI.TabIndex = 0
        Me.btCD_CAL_HI.Text = "dbm"
        Me.btCD_CAL_HI.UseVisualStyleBackColor = True
        '
        'btCD_CAL_LOW
        '
        Me.btCD_CAL_LOW.Location = New System.Drawing.Point(10, 60)
        Me.btCD_CAL_LOW.Name = "btCD_CAL_LOW"
        Me.btCD_CAL_LOW.Size = New System.Drawing.Size(120, 30)
        Me.btCD_CAL_LOW.TabIndex = 1
        Me.btCD_CAL_LOW.Text = "dbm"
        Me.btCD_CAL_LOW.UseVisualStyleBackColor = True
        '
        'lblCD_CAL_HI
        '
        Me.lblCD_CAL_HI.Location = New System.Drawing.Point(140, 28)
        Me.lblCD_CAL_HI.Name = "lblCD_CAL_HI"
        Me.lblCD_CAL_HI.Size = New System.Drawing.Size(150, 15)
        Me.lblCD_CAL_HI.TabIndex = 2
        Me.lblCD_CAL_HI.Text = "Carrier Detect On"
        '
        'lblCD_CAL_LOW
        '
        Me.lblCD_CAL_LOW.Location = New System.Drawing.Point(140, 68)
        Me.lblCD_CAL_LOW.Name = "lblCD_CAL_LOW"
        Me.lblCD_CAL_LOW.Size = New System.Drawing.Size(150, 15)
        Me.lblCD_CAL_LOW.TabIndex = 3
        Me.lblCD_CAL_LOW.Text = "Carrier Detect Off"
        '
        'gbSetCarrierSq
        '
        Me.gbSetCarrierSq.Controls.Add(Me.lblSQon)
        Me.gbSetCarrierSq.Controls.Add(Me.lblSQoff)
        Me.gbSetCarrierSq.Controls.Add(Me.rtbSQon)
        Me.gbSetCarrierSq.Controls.Add(Me.rtbSQoff)
        Me.gbSetCarrierSq.Location = New System.Drawing.Point(316, 5)
        Me.gbSetCarrierSq.Name = "gbSetCarrierSq"
        Me.gbSetCarrierSq.Size = New System.Drawing.Size(290, 100)
        Me.gbSetCarrierSq.TabIndex = 1
        Me.gbSetCarrierSq.TabStop = False
        Me.gbSetCarrierSq.Text = "Carrier Detect Levels"
        '
        'lblSQoff
        '
        Me.lblSQoff.Location = New System.Drawing.Point(10, 28)
        Me.lblSQoff.Name = "lblSQoff"
        Me.lblSQoff.Size = New System.Drawing.Size(180, 15)
        Me.lblSQoff.TabIndex = 0
        Me.lblSQoff.Text = "Squelch Off (Carrier Detect On)"
        '
        'rtbSQoff
        '
        Me.rtbSQoff.AccessibleName = "rtbSQoff"
        Me.rtbSQoff.Location = New System.Drawing.Point(200, 25)
        Me.rtbSQoff.MaxLength = 4
        Me.rtbSQoff.Name = "rtbSQoff"
        Me.rtbSQoff.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbSQoff.Size = New System.Drawing.Size(60, 21)
        Me.rtbSQoff.TabIndex = 1
        Me.rtbSQoff.Tag = "D|-125|-70|"
        Me.rtbSQoff.Text = ""
        '
        'lblSQon
        '
        Me.lblSQon.Location = New System.Drawing.Point(10, 63)
        Me.lblSQon.Name = "lblSQon"
        Me.lblSQon.Size = New System.Drawing.Size(180, 15)
        Me.lblSQon.TabIndex = 2
        Me.lblSQon.Text = "Squelch On (Carrier Detect Off)"
        '
        'rtbSQon
        '
        Me.rtbSQon.AccessibleName = "rtbSQon"
        Me.rtbSQon.Location = New System.Drawing.Point(200, 60)
        Me.rtbSQon.MaxLength = 4
        Me.rtbSQon.Name = "rtbSQon"
        Me.rtbSQon.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbSQon.Size = New System.Drawing.Size(60, 21)
        Me.rtbSQon.TabIndex = 3
        Me.rtbSQon.Tag = "D|-125|-70|"
        Me.rtbSQon.Text = ""
        '
        'gbABALL1
        '
        Me.gbABALL1.Controls.Add(Me.hsABALL1)
        Me.gbABALL1.Controls.Add(Me.rtbABALL1)
        Me.gbABALL1.Name = "gbABALL1"
        Me.gbABALL1.Size = New System.Drawing.Size(274, 33)
        Me.gbABALL1.TabIndex = 0
        Me.gbABALL1.TabStop = False
        Me.gbABALL1.Text = "Balance"
        '
        'hsABALL1
        '
        Me.hsABALL1.Location = New System.Drawing.Point(7, 15)
        Me.hsABALL1.Maximum = 264
        Me.hsABALL1.Name = "hsABALL1"
    End Sub

End Class
