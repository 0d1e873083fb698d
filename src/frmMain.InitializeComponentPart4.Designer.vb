Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'tpSummary
        '
        Me.tpSummary.Padding = New System.Windows.Forms.Padding(23, 1, 0, 0)
        Me.tpSummary.Size = New System.Drawing.Size(754, 446)
        Me.tpSummary.TabIndex = 3
        Me.tpSummary.Text = "Summary"
        '
        'tlpSumRadioID
        '
        Me.tlpSumRadioID.ColumnCount = 2
        Me.tlpSumRadioID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpSumRadioID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpSumRadioID.Controls.Add(Me.lblICID, 1, 6)
        Me.tlpSumRadioID.Controls.Add(Me.lblSUM_SerialNumber, 1, 3)
        Me.tlpSumRadioID.Controls.Add(Me.lblSUM_FCCID, 1, 5)
        Me.tlpSumRadioID.Controls.Add(Me.lblSUM_DOM, 1, 2)
        Me.tlpSumRadioID.Controls.Add(Me.lblSUM_FirmwareVersion, 1, 1)
        Me.tlpSumRadioID.Controls.Add(Me.lblSUM_Model, 1, 0)
        Me.tlpSumRadioID.Controls.Add(Me.lblDOM1, 0, 2)
        Me.tlpSumRadioID.Controls.Add(Me.lblSN, 0, 3)
        Me.tlpSumRadioID.Controls.Add(Me.lblDateLastProg1, 0, 4)
        Me.tlpSumRadioID.Controls.Add(Me.lblICID1, 0, 6)
        Me.tlpSumRadioID.Controls.Add(Me.lblFCCID1, 0, 5)
        Me.tlpSumRadioID.Controls.Add(Me.lblFirmware1, 0, 1)
        Me.tlpSumRadioID.Controls.Add(Me.lblModel3, 0, 0)
        Me.tlpSumRadioID.Controls.Add(Me.lblSUM_DateLastProgrammed, 1, 4)
        Me.tlpSumRadioID.Location = New System.Drawing.Point(14, 16)
        Me.tlpSumRadioID.Name = "tlpSumRadioID"
        Me.tlpSumRadioID.RowCount = 7
        Me.tlpSumRadioID.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpSumRadioID.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpSumRadioID.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpSumRadioID.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpSumRadioID.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpSumRadioID.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpSumRadioID.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpSumRadioID.Size = New System.Drawing.Size(366, 186)
        Me.tlpSumRadioID.TabIndex = 193
        '
        'lblICID
        '
        Me.lblICID.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblICID.Location = New System.Drawing.Point(174, 163)
        Me.lblICID.Name = "lblICID"
        Me.lblICID.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblICID.Size = New System.Drawing.Size(189, 15)
        Me.lblICID.TabIndex = 86
        Me.lblICID.Text = "lblICID"
        Me.lblICID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_SerialNumber
        '
        Me.lblSUM_SerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_SerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_SerialNumber.Location = New System.Drawing.Point(168, 83)
        Me.lblSUM_SerialNumber.Name = "lblSUM_SerialNumber"
        Me.lblSUM_SerialNumber.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_SerialNumber.Size = New System.Drawing.Size(195, 15)
        Me.lblSUM_SerialNumber.TabIndex = 75
        Me.lblSUM_SerialNumber.Text = "Radio Serial Number"
        Me.lblSUM_SerialNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_FCCID
        '
        Me.lblSUM_FCCID.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_FCCID.Location = New System.Drawing.Point(171, 135)
        Me.lblSUM_FCCID.Name = "lblSUM_FCCID"
        Me.lblSUM_FCCID.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_FCCID.Size = New System.Drawing.Size(192, 15)
        Me.lblSUM_FCCID.TabIndex = 82
        Me.lblSUM_FCCID.Text = " FCCID"
        Me.lblSUM_FCCID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_DOM
        '
        Me.lblSUM_DOM.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_DOM.Location = New System.Drawing.Point(165, 57)
        Me.lblSUM_DOM.Name = "lblSUM_DOM"
        Me.lblSUM_DOM.Size = New System.Drawing.Size(198, 15)
        Me.lblSUM_DOM.TabIndex = 80
        Me.lblSUM_DOM.Text = " Date of Manufacture"
        Me.lblSUM_DOM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_FirmwareVersion
        '
        Me.lblSUM_FirmwareVersion.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_FirmwareVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_FirmwareVersion.Location = New System.Drawing.Point(165, 31)
        Me.lblSUM_FirmwareVersion.Name = "lblSUM_FirmwareVersion"
        Me.lblSUM_FirmwareVersion.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_FirmwareVersion.Size = New System.Drawing.Size(198, 15)
        Me.lblSUM_FirmwareVersion.TabIndex = 68
        Me.lblSUM_FirmwareVersion.Text = "Firmware Version"
        Me.lblSUM_FirmwareVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_Model
        '
        Me.lblSUM_Model.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_Model.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_Model.Location = New System.Drawing.Point(162, 5)
        Me.lblSUM_Model.Name = "lblSUM_Model"
        Me.lblSUM_Model.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_Model.Size = New System.Drawing.Size(201, 15)
        Me.lblSUM_Model.TabIndex = 49
        Me.lblSUM_Model.Text = "Model"
        Me.lblSUM_Model.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDOM1
        '
        Me.lblDOM1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDOM1.Location = New System.Drawing.Point(3, 57)
        Me.lblDOM1.Name = "lblDOM1"
        Me.lblDOM1.Size = New System.Drawing.Size(118, 15)
        Me.lblDOM1.TabIndex = 79
        Me.lblDOM1.Text = "Date of Manufacture"
        '
        'lblSN
        '
        Me.lblSN.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSN.Location = New System.Drawing.Point(3, 83)
        Me.lblSN.Name = "lblSN"
        Me.lblSN.Size = New System.Drawing.Size(141, 15)
        Me.lblSN.TabIndex = 76
        Me.lblSN.Text = "Repeater Serial Number"
        '
        'lblDateLastProg1
        '
        Me.lblDateLastProg1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDateLastProg1.Location = New System.Drawing.Point(3, 109)
        Me.lblDateLastProg1.Name = "lblDateLastProg1"
        Me.lblDateLastProg1.Size = New System.Drawing.Size(141, 15)
        Me.lblDateLastProg1.TabIndex = 83
        Me.lblDateLastProg1.Text = "Date Last Programmed"
        '
        'lblICID1
        '
        Me.lblICID1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblICID1.Location = New System.Drawing.Point(3, 163)
        Me.lblICID1.Name = "lblICID1"
        Me.lblICID1.Size = New System.Drawing.Size(33, 15)
        Me.lblICID1.TabIndex = 85
        Me.lblICID1.Text = "IC ID"
        '
        'lblFCCID1
        '
        Me.lblFCCID1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFCCID1.Location = New System.Drawing.Point(3, 135)
        Me.lblFCCID1.Name = "lblFCCID1"
        Me.lblFCCID1.Size = New System.Drawing.Size(45, 15)
        Me.lblFCCID1.TabIndex = 81
        Me.lblFCCID1.Text = "FCC ID"
        '
        'lblFirmware1
        '
        Me.lblFirmware1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFirmware1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirmware1.Location = New System.Drawing.Point(3, 31)
        Me.lblFirmware1.Name = "lblFirmware1"
        Me.lblFirmware1.Size = New System.Drawing.Size(103, 15)
        Me.lblFirmware1.TabIndex = 64
        Me.lblFirmware1.Text = "Firmware Version"
        '
        'lblModel3
        '
        Me.lblModel3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblModel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModel3.Location = New System.Drawing.Point(3, 5)
        Me.lblModel3.Name = "lblModel3"
        Me.lblModel3.Size = New System.Drawing.Size(42, 15)
        Me.lblModel3.TabIndex = 50
        Me.lblModel3.Text = "Model"
        '
        'lblSUM_DateLastProgrammed
        '
        Me.lblSUM_DateLastProgrammed.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_DateLastProgrammed.Location = New System.Drawing.Point(168, 109)
        Me.lblSUM_DateLastProgrammed.Name = "lblSUM_DateLastProgrammed"
        Me.lblSUM_DateLastProgrammed.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_DateLastProgrammed.Size = New System.Drawing.Size(195, 15)
        Me.lblSUM_DateLastProgrammed.TabIndex = 84
        Me.lblSUM_DateLastProgrammed.Text = " XX/YY/ZZ"
        Me.lblSUM_DateLastProgrammed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbFactoryAlignments
        '
        Me.gbFactoryAlignments.Controls.Add(Me.tlpAlignment1)
        Me.gbFactoryAlignments.Location = New System.Drawing.Point(455, 0)
        Me.gbFactoryAlignments.Name = "gbFactoryAlignments"
        Me.gbFactoryAlignments.Size = New System.Drawing.Size(301, 439)
        Me.gbFactoryAlignments.TabIndex = 192
        Me.gbFactoryAlignments.TabStop = False
        Me.gbFactoryAlignments.Text = "Alignments"
        '
        'tlpAlignment1
        '
        Me.tlpAlignment1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpAlignment1.ColumnCount = 2
        Me.tlpAlignment1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpAlignment1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpAlignment1.Controls.Add(Me.lblFloCntl2, 0, 4)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_IFtrim, 1, 6)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_IFtrim2, 0, 6)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_TxCminus, 1, 4)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_TXTrim, 1, 0)
        Me.tlpAlignment1.Controls.Add(Me.lblGreenLed2, 0, 1)
        Me.tlpAlignment1.Controls.Add(Me.lblPTT_Pol2, 0, 2)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_TxCplus, 1, 2)
        Me.tlpAlignment1.Controls.Add(Me.lblCplus, 0, 3)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_RxCplus, 1, 3)
        Me.tlpAlignment1.Controls.Add(Me.lblUart2, 0, 5)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_RxCminus, 1, 5)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_Rxtrim, 1, 1)
        Me.tlpAlignment1.Controls.Add(Me.lblTXtrim, 0, 0)
        Me.tlpAlignment1.Controls.Add(Me.lblSumCustomDev1, 0, 15)
        Me.tlpAlignment1.Controls.Add(Me.lblSumCustomDev, 1, 15)
        Me.tlpAlignment1.Controls.Add(Me.lblSumCustomBal, 1, 14)
        Me.tlpAlignment1.Controls.Add(Me.lblSumCustomBal1, 0, 14)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_Autodevlow2, 0, 13)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_AutoBalLow2, 0, 12)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_AutoDevHigh2, 0, 11)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_AutoBalHigh2, 0, 10)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_Autodevlow, 1, 13)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_AutoBalLow, 1, 12)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_AutoDevHigh, 1, 11)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_AutoBalHigh, 1, 10)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_LowTxPower1, 0, 8)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_LowTxPower, 1, 8)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_TxPower1, 0, 7)
        Me.tlpAlignment1.Controls.Add(Me.lblSUM_TxPower, 1, 7)
        Me.tlpAlignment1.Location = New System.Drawing.Point(7, 16)
        Me.tlpAlignment1.Name = "tlpAlignment1"
        Me.tlpAlignment1.RowCount = 16
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555555!))
        Me.tlpAlignment1.Size = New System.Drawing.Size(288, 386)
        Me.tlpAlignment1.TabIndex = 183
        '
        'lblFloCntl2
        '
        Me.lblFloCntl2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFloCntl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFloCntl2.Location = New System.Drawing.Point(3, 100)
        Me.lblFloCntl2.Name = "lblFloCntl2"
        Me.lblFloCntl2.Size = New System.Drawing.Size(169, 15)
        Me.lblFloCntl2.TabIndex = 156
        Me.lblFloCntl2.Text = "TX Negative Correction Factor"
        '
        'lblSUM_IFtrim
        '
        Me.lblSUM_IFtrim.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_IFtrim.Location = New System.Drawing.Point(230, 148)
        Me.lblSUM_IFtrim.Name = "lblSUM_IFtrim"
        Me.lblSUM_IFtrim.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_IFtrim.Size = New System.Drawing.Size(55, 15)
        Me.lblSUM_IFtrim.TabIndex = 122
        Me.lblSUM_IFtrim.Text = "IF trim"
        Me.lblSUM_IFtrim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_IFtrim2
        '
        Me.lblSUM_IFtrim2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSUM_IFtrim2.Location = New System.Drawing.Point(3, 148)
        Me.lblSUM_IFtrim2.Name = "lblSUM_IFtrim2"
        Me.lblSUM_IFtrim2.Size = New System.Drawing.Size(75, 15)
        Me.lblSUM_IFtrim2.TabIndex = 121
        Me.lblSUM_IFtrim2.Text = "2nd LO Trim"
        '
        'lblSUM_TxCminus
        '
        Me.lblSUM_TxCminus.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_TxCminus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_TxCminus.Location = New System.Drawing.Point(230, 100)
        Me.lblSUM_TxCminus.Name = "lblSUM_TxCminus"
        Me.lblSUM_TxCminus.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_TxCminus.Size = New System.Drawing.Size(55, 15)
        Me.lblSUM_TxCminus.TabIndex = 155
        Me.lblSUM_TxCminus.Text = "Tx C minus"
        Me.lblSUM_TxCminus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_TXTrim
        '
        Me.lblSUM_TXTrim.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_TXTrim.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_TXTrim.Location = New System.Drawing.Point(230, 4)
        Me.lblSUM_TXTrim.Name = "lblSUM_TXTrim"
        Me.lblSUM_TXTrim.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_TXTrim.Size = New System.Drawing.Size(55, 15)
        Me.lblSUM_TXTrim.TabIndex = 99
        Me.lblSUM_TXTrim.Text = "100"
        Me.lblSUM_TXTrim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGreenLed2
        '
        Me.lblGreenLed2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblGreenLed2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGreenLed2.Location = New System.Drawing.Point(3, 28)
        Me.lblGreenLed2.Name = "lblGreenLed2"
        Me.lblGreenLed2.Size = New System.Drawing.Size(123, 15)
        Me.lblGreenLed2.TabIndex = 118
        Me.lblGreenLed2.Text = "RX Center Frequency"
        '
        'lblPTT_Pol2
        '
        Me.lblPTT_Pol2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPTT_Pol2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPTT_Pol2.Location = New System.Drawing.Point(3, 52)
        Me.lblPTT_Pol2.Name = "lblPTT_Pol2"
        Me.lblPTT_Pol2.Size = New System.Drawing.Size(163, 15)
        Me.lblPTT_Pol2.TabIndex = 102
        Me.lblPTT_Pol2.Text = "TX Positive Correction Factor"
        '
        'lblSUM_TxCplus
        '
        Me.lblSUM_TxCplus.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_TxCplus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_TxCplus.Location = New System.Drawing.Point(230, 52)
        Me.lblSUM_TxCplus.Name = "lblSUM_TxCplus"
        Me.lblSUM_TxCplus.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_TxCplus.Size = New System.Drawing.Size(55, 15)
        Me.lblSUM_TxCplus.TabIndex = 101
        Me.lblSUM_TxCplus.Text = "Tx C plus"
        Me.lblSUM_TxCplus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCplus
        '
        Me.lblCplus.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCplus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCplus.Location = New System.Drawing.Point(3, 76)
        Me.lblCplus.Name = "lblCplus"
        Me.lblCplus.Size = New System.Drawing.Size(165, 15)
        Me.lblCplus.TabIndex = 148
        Me.lblCplus.Text = "RX Positive Correction Factor"
        '
        'lblSUM_RxCplus
        '
        Me.lblSUM_RxCplus.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_RxCplus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_RxCplus.Location = New System.Drawing.Point(230, 76)
        Me.lblSUM_RxCplus.Name = "lblSUM_RxCplus"
        Me.lblSUM_RxCplus.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_RxCplus.Size = New System.Drawing.Size(55, 15)
        Me.lblSUM_RxCplus.TabIndex = 147
        Me.lblSUM_RxCplus.Text = "Rx C plus"
        Me.lblSUM_RxCplus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUart2
        '
        Me.lblUart2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUart2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUart2.Location = New System.Drawing.Point(3, 124)
        Me.lblUart2.Name = "lblUart2"
        Me.lblUart2.Size = New System.Drawing.Size(171, 15)
        Me.lblUart2.TabIndex = 158
        Me.lblUart2.Text = "RX Negative Correction Factor"
        '
        'lblSUM_RxCminus
        '
        Me.lblSUM_RxCminus.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_RxCminus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_RxCminus.Location = New System.Drawing.Point(230, 124)
        Me.lblSUM_RxCminus.Name = "lblSUM_RxCminus"
        Me.lblSUM_RxCminus.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_RxCminus.Size = New System.Drawing.Size(55, 15)
        Me.lblSUM_RxCminus.TabIndex = 157
        Me.lblSUM_RxCminus.Text = "Rx C minus"
        Me.lblSUM_RxCminus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_Rxtrim
        '
        Me.lblSUM_Rxtrim.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_Rxtrim.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_Rxtrim.Location = New System.Drawing.Point(234, 28)
        Me.lblSUM_Rxtrim.Name = "lblSUM_Rxtrim"
        Me.lblSUM_Rxtrim.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_Rxtrim.Size = New System.Drawing.Size(51, 15)
        Me.lblSUM_Rxtrim.TabIndex = 117
        Me.lblSUM_Rxtrim.Text = "Rx trim"
        Me.lblSUM_Rxtrim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTXtrim
        '
        Me.lblTXtrim.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTXtrim.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTXtrim.Location = New System.Drawing.Point(3, 4)
        Me.lblTXtrim.Name = "lblTXtrim"
        Me.lblTXtrim.Size = New System.Drawing.Size(121, 15)
        Me.lblTXtrim.TabIndex = 100
        Me.lblTXtrim.Text = "TX Center Frequency"
        '
        'lblSumCustomDev1
        '
        Me.lblSumCustomDev1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSumCustomDev1.Location = New System.Drawing.Point(3, 365)
        Me.lblSumCustomDev1.Name = "lblSumCustomDev1"
        Me.lblSumCustomDev1.Size = New System.Drawing.Size(103, 15)
        Me.lblSumCustomDev1.TabIndex = 198
        Me.lblSumCustomDev1.Text = "Custom Deviation"
        '
        'lblSumCustomDev
        '
        Me.lblSumCustomDev.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSumCustomDev.Location = New System.Drawing.Point(230, 365)
        Me.lblSumCustomDev.Name = "lblSumCustomDev"
        Me.lblSumCustomDev.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSumCustomDev.Size = New System.Drawing.Size(55, 15)
        Me.lblSumCustomDev.TabIndex = 197
        Me.lblSumCustomDev.Text = "Custom Deviation"
        Me.lblSumCustomDev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumCustomBal
        '
        Me.lblSumCustomBal.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSumCustomBal.Location = New System.Drawing.Point(230, 340)
        Me.lblSumCustomBal.Name = "lblSumCustomBal"
        Me.lblSumCustomBal.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSumCustomBal.Size = New System.Drawing.Size(55, 15)
        Me.lblSumCustomBal.TabIndex = 198
        Me.lblSumCustomBal.Text = "Custom Balance"
        Me.lblSumCustomBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumCustomBal1
        '
        Me.lblSumCustomBal1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSumCustomBal1.Location = New System.Drawing.Point(3, 340)
        Me.lblSumCustomBal1.Name = "lblSumCustomBal1"
        Me.lblSumCustomBal1.Size = New System.Drawing.Size(97, 15)
        Me.lblSumCustomBal1.TabIndex = 199
        Me.lblSumCustomBal1.Text = "Custom Balance"
        '
        'lblSUM_Autodevlow2
        '
        Me.lblSUM_Autodevlow2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSUM_Autodevlow2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_Autodevlow2.Location = New System.Drawing.Point(3, 316)
        Me.lblSUM_Autodevlow2.Name = "lblSUM_Autodevlow2"
        Me.lblSUM_Autodevlow2.Size = New System.Drawing.Size(135, 15)
        Me.lblSUM_Autodevlow2.TabIndex = 83
        Me.lblSUM_Autodevlow2.Text = "Auto Deviation 450MHz"
        '
        'lblSUM_AutoBalLow2
        '
        Me.lblSUM_AutoBalLow2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSUM_AutoBalLow2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_AutoBalLow2.Location = New System.Drawing.Point(3, 292)
        Me.lblSUM_AutoBalLow2.Name = "lblSUM_AutoBalLow2"
        Me.lblSUM_AutoBalLow2.Size = New System.Drawing.Size(129, 15)
        Me.lblSUM_AutoBalLow2.TabIndex = 90
        Me.lblSUM_AutoBalLow2.Text = "Auto Balance 450MHz"
        '
        'lblSUM_AutoDevHigh2
        '
        Me.lblSUM_AutoDevHigh2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSUM_AutoDevHigh2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_AutoDevHigh2.Location = New System.Drawing.Point(3, 268)
        Me.lblSUM_AutoDevHigh2.Name = "lblSUM_AutoDevHigh2"
        Me.lblSUM_AutoDevHigh2.Size = New System.Drawing.Size(135, 15)
        Me.lblSUM_AutoDevHigh2.TabIndex = 92
        Me.lblSUM_AutoDevHigh2.Text = "Auto Deviation 470MHz"
        '
        'lblSUM_AutoBalHigh2
        '
        Me.lblSUM_AutoBalHigh2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSUM_AutoBalHigh2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_AutoBalHigh2.Location = New System.Drawing.Point(3, 244)
        Me.lblSUM_AutoBalHigh2.Name = "lblSUM_AutoBalHigh2"
        Me.lblSUM_AutoBalHigh2.Size = New System.Drawing.Size(129, 15)
        Me.lblSUM_AutoBalHigh2.TabIndex = 95
        Me.lblSUM_AutoBalHigh2.Text = "Auto Balance 470MHz"
        '
        'lblSUM_Autodevlow
        '
        Me.lblSUM_Autodevlow.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_Autodevlow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_Autodevlow.Location = New System.Drawing.Point(230, 316)
        Me.lblSUM_Autodevlow.Name = "lblSUM_Autodevlow"
        Me.lblSUM_Autodevlow.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_Autodevlow.Size = New System.Drawing.Size(55, 15)
        Me.lblSUM_Autodevlow.TabIndex = 82
        Me.lblSUM_Autodevlow.Text = "Auto Dev Low"
        Me.lblSUM_Autodevlow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_AutoBalLow
        '
        Me.lblSUM_AutoBalLow.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_AutoBalLow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_AutoBalLow.Location = New System.Drawing.Point(230, 292)
        Me.lblSUM_AutoBalLow.Name = "lblSUM_AutoBalLow"
        Me.lblSUM_AutoBalLow.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_AutoBalLow.Size = New System.Drawing.Size(55, 15)
        Me.lblSUM_AutoBalLow.TabIndex = 89
        Me.lblSUM_AutoBalLow.Text = "Auto Bal Low"
        Me.lblSUM_AutoBalLow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_AutoDevHigh
        '
        Me.lblSUM_AutoDevHigh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_AutoDevHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_AutoDevHigh.Location = New System.Drawing.Point(230, 268)
        Me.lblSUM_AutoDevHigh.Name = "lblSUM_AutoDevHigh"
        Me.lblSUM_AutoDevHigh.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_AutoDevHigh.Size = New System.Drawing.Size(55, 15)
        Me.lblSUM_AutoDevHigh.TabIndex = 91
        Me.lblSUM_AutoDevHigh.Text = "Auto Dev High"
        Me.lblSUM_AutoDevHigh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_AutoBalHigh
        '
        Me.lblSUM_AutoBalHigh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_AutoBalHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUM_AutoBalHigh.Location = New System.Drawing.Point(230, 244)
        Me.lblSUM_AutoBalHigh.Name = "lblSUM_AutoBalHigh"
        Me.lblSUM_AutoBalHigh.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_AutoBalHigh.Size = New System.Drawing.Size(55, 15)
        Me.lblSUM_AutoBalHigh.TabIndex = 94
        Me.lblSUM_AutoBalHigh.Text = "Auto Bal High"
        Me.lblSUM_AutoBalHigh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_LowTxPower1
        '
        Me.lblSUM_LowTxPower1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSUM_LowTxPower1.Location = New System.Drawing.Point(3, 196)
        Me.lblSUM_LowTxPower1.Name = "lblSUM_LowTxPower1"
        Me.lblSUM_LowTxPower1.Size = New System.Drawing.Size(68, 15)
        Me.lblSUM_LowTxPower1.TabIndex = 196
        Me.lblSUM_LowTxPower1.Text = "Low Power"
        '
        'lblSUM_LowTxPower
        '
        Me.lblSUM_LowTxPower.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_LowTxPower.Location = New System.Drawing.Point(230, 196)
        Me.lblSUM_LowTxPower.Name = "lblSUM_LowTxPower"
        Me.lblSUM_LowTxPower.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_LowTxPower.Size = New System.Drawing.Size(55, 15)
        Me.lblSUM_LowTxPower.TabIndex = 196
        Me.lblSUM_LowTxPower.Text = "100"
        Me.lblSUM_LowTxPower.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSUM_TxPower1
        '
        Me.lblSUM_TxPower1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSUM_TxPower1.Location = New System.Drawing.Point(3, 172)
        Me.lblSUM_TxPower1.Name = "lblSUM_TxPower1"
        Me.lblSUM_TxPower1.Size = New System.Drawing.Size(71, 15)
        Me.lblSUM_TxPower1.TabIndex = 123
        Me.lblSUM_TxPower1.Text = "High Power"
        '
        'lblSUM_TxPower
        '
        Me.lblSUM_TxPower.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSUM_TxPower.Location = New System.Drawing.Point(230, 172)
        Me.lblSUM_TxPower.Name = "lblSUM_TxPower"
        Me.lblSUM_TxPower.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblSUM_TxPower.Size = New System.Drawing.Size(55, 15)
        Me.lblSUM_TxPower.TabIndex = 124
        Me.lblSUM_TxPower.Text = "Tx Power"
        Me.lblSUM_TxPower.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tpDebug
        '
        Me.tpDebug.BackColor = System.Drawing.SystemColors.Control
        Me.tpDebug.Controls.Add(Me.btnRecallFactotySettings)
        Me.tpDebug.Controls.Add(Me.btnSave2Aux)
        Me.tpDebug.Controls.Add(Me.btnProgAT25)
        Me.tpDebug.Controls.Add(Me.gbDOM)
        Me.tpDebug.Controls.Add(Me.gbPowerIncrements)
        Me.tpDebug.Controls.Add(Me.gbCarrierDetect)
        Me.tpDebug.Controls.Add(Me.cbCCmode)
        Me.tpDebug.Controls.Add(Me.gbAppFunctions)
        Me.tpDebug.Controls.Add(Me.gbBootFunctions)
        Me.tpDebug.Controls.Add(Me.gbSerialNumber)
        Me.tpDebug.Controls.Add(Me.gbModelFreq)
        Me.tpDebug.Location = New System.Drawing.Point(4, 24)
        Me.tpDebug.Name = "tpDebug"
        Me.tpDebug.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDebug.Size = New System.Drawing.Size(754, 446)
        Me.tpDebug.TabIndex = 9
        Me.tpDebug.Text = "Debug"
        '
        'btnRecallFactotySettings
        '
        Me.btnRecallFactotySettings.Location = New System.Drawing.Point(431, 220)
        Me.btnRecallFactotySettings.Name = "btnRecallFactotySettings"
        Me.btnRecallFactotySettings.Size = New System.Drawing.Size(138, 34)
        Me.btnRecallFactotySettings.TabIndex = 156
        Me.btnRecallFactotySettings.Text = "Recall Factory Tuning"
        Me.btnRecallFactotySettings.UseVisualStyleBackColor = True
        '
        'btnSave2Aux
        '
        Me.btnSave2Aux.Location = New System.Drawing.Point(431, 171)
        Me.btnSave2Aux.Name = "btnSave2Aux"
        Me.btnSave2Aux.Size = New System.Drawing.Size(138, 34)
        Me.btnSave2Aux.TabIndex = 155
        Me.btnSave2Aux.Text = "Save Factory Tuning"
        Me.btnSave2Aux.UseVisualStyleBackColor = True
        '
        'btnProgAT25
        '
        Me.btnProgAT25.Location = New System.Drawing.Point(439, 129)
        Me.btnProgAT25.Name = "btnProgAT25"
        Me.btnProgAT25.Size = New System.Drawing.Size(212, 27)
        Me.btnProgAT25.TabIndex = 153
        Me.btnProgAT25.Text = "Program Voice Message into AT25"
        Me.btnProgAT25.UseVisualStyleBackColor = True
        '
        'gbDOM
        '
        Me.gbDOM.Controls.Add(Me.btnProgDateOfMan)
        Me.gbDOM.Controls.Add(Me.rtbWeek)
        Me.gbDOM.Controls.Add(Me.lblWeek)
        Me.gbDOM.Controls.Add(Me.lblYear)
        Me.gbDOM.Controls.Add(Me.rtbYear)
        Me.gbDOM.Location = New System.Drawing.Point(571, 11)
        Me.gbDOM.Name = "gbDOM"
        Me.gbDOM.Size = New System.Drawing.Size(169, 89)
        Me.gbDOM.TabIndex = 152
        Me.gbDOM.TabStop = False
        Me.gbDOM.Text = "Date of Manufacture"
        '
        'btnProgDateOfMan
        '
        Me.btnProgDateOfMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProgDateOfMan.Location = New System.Drawing.Point(12, 55)
        Me.btnProgDateOfMan.Name = "btnProgDateOfMan"
        Me.btnProgDateOfMan.Size = New System.Drawing.Size(149, 27)
        Me.btnProgDateOfMan.TabIndex = 4
        Me.btnProgDateOfMan.Text = "Set Date of Manu."
        Me.btnProgDateOfMan.UseVisualStyleBackColor = True
        '
        'rtbWeek
        '
        Me.rtbWeek.Location = New System.Drawing.Point(125, 30)
        Me.rtbWeek.Name = "rtbWeek"
        Me.rtbWeek.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbWeek.Size = New System.Drawing.Size(34, 20)
        Me.rtbWeek.TabIndex = 3
        Me.rtbWeek.Text = ""
        '
        'lblWeek
        '
        Me.lblWeek.Location = New System.Drawing.Point(83, 32)
        Me.lblWeek.Name = "lblWeek"
        Me.lblWeek.Size = New System.Drawing.Size(38, 15)
        Me.lblWeek.TabIndex = 2
        Me.lblWeek.Text = "Week"
        '
        'lblYear
        '
        Me.lblYear.Location = New System.Drawing.Point(4, 32)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(21, 15)
        Me.lblYear.TabIndex = 1
        Me.lblYear.Text = "Yr."
        '
        'rtbYear
        '
        Me.rtbYear.Location = New System.Drawing.Point(29, 30)
        Me.rtbYear.Name = "rtbYear"
        Me.rtbYear.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbYear.Size = New System.Drawing.Size(48, 20)
        Me.rtbYear.TabIndex = 0
        Me.rtbYear.Text = ""
        '
        'gbPowerIncrements
        '
        Me.gbPowerIncrements.Controls.Add(Me.rtbPowerLevelInc)
        Me.gbPowerIncrements.Controls.Add(Me.lblPowerIncrements)
        Me.gbPowerIncrements.Location = New System.Drawing.Point(14, 222)
        Me.gbPowerIncrements.Name = "gbPowerIncrements"
        Me.gbPowerIncrements.Size = New System.Drawing.Size(217, 47)
        Me.gbPowerIncrements.TabIndex = 149
        Me.gbPowerIncrements.TabStop = False
        Me.gbPowerIncrements.Text = "Power Increments (1-255)"
        '
        'rtbPowerLevelInc
        '
        Me.rtbPowerLevelInc.Location = New System.Drawing.Point(143, 15)
        Me.rtbPowerLevelInc.Name = "rtbPowerLevelInc"
        Me.rtbPowerLevelInc.Size = New System.Drawing.Size(65, 22)
        Me.rtbPowerLevelInc.TabIndex = 150
        Me.rtbPowerLevelInc.Text = ""
        '
        'lblPowerIncrements
        '
        Me.lblPowerIncrements.Location = New System.Drawing.Point(5, 17)
        Me.lblPowerIncrements.Name = "lblPowerIncrements"
        Me.lblPowerIncrements.Size = New System.Drawing.Size(132, 15)
        Me.lblPowerIncrements.TabIndex = 149
        Me.lblPowerIncrements.Text = "Power Level Increment"
        '
        'gbCarrierDetect
        '
        Me.gbCarrierDetect.Controls.Add(Me.lblRxCDoff)
        Me.gbCarrierDetect.Controls.Add(Me.lblRxCDon)
        Me.gbCarrierDetect.Controls.Add(Me.lblLowCal)
        Me.gbCarrierDetect.Controls.Add(Me.lblHiCal)
        Me.gbCarrierDetect.Controls.Add(Me.rtbRxCDoff)
        Me.gbCarrierDetect.Controls.Add(Me.rtbRxCDon)
        Me.gbCarrierDetect.Location = New System.Drawing.Point(14, 284)
        Me.gbCarrierDetect.Name = "gbCarrierDetect"
        Me.gbCarrierDetect.Size = New System.Drawing.Size(235, 98)
        Me.gbCarrierDetect.TabIndex = 146
        Me.gbCarrierDetect.TabStop = False
        Me.gbCarrierDetect.Text = "Set Calibration Carrier Detection levels"
        Me.gbCarrierDetect.Visible = False
        '
        'lblRxCDoff
        '
        Me.lblRxCDoff.AutoSize = True
        Me.lblRxCDoff.Location = New System.Drawing.Point(6, 70)
        Me.lblRxCDoff.Name = "lblRxCDoff"
        Me.lblRxCDoff.Size = New System.Drawing.Size(71, 15)
        Me.lblRxCDoff.TabIndex = 6
        Me.lblRxCDoff.Text = "SqOn/CDoff"
        '
        'lblRxCDon
        '
        Me.lblRxCDon.AutoSize = True
        Me.lblRxCDon.Location = New System.Drawing.Point(4, 43)
        Me.lblRxCDon.Name = "lblRxCDon"
        Me.lblRxCDon.Size = New System.Drawing.Size(71, 15)
        Me.lblRxCDon.TabIndex = 5
        Me.lblRxCDon.Text = "SqOff/CDon"
        '
        'lblLowCal
        '
        Me.lblLowCal.AutoSize = True
        Me.lblLowCal.Location = New System.Drawing.Point(144, 70)
        Me.lblLowCal.Name = "lblLowCal"
        Me.lblLowCal.Size = New System.Drawing.Size(68, 15)
        Me.lblLowCal.TabIndex = 3
        Me.lblLowCal.Text = "LowCounts"
        '
        'lblHiCal
        '
        Me.lblHiCal.AutoSize = True
        Me.lblHiCal.Location = New System.Drawing.Point(144, 43)
        Me.lblHiCal.Name = "lblHiCal"
        Me.lblHiCal.Size = New System.Drawing.Size(57, 15)
        Me.lblHiCal.TabIndex = 2
        Me.lblHiCal.Text = "HiCounts"
        '
        'rtbRxCDoff
        '
        Me.rtbRxCDoff.Location = New System.Drawing.Point(79, 67)
        Me.rtbRxCDoff.Name = "rtbRxCDoff"
        Me.rtbRxCDoff.Size = New System.Drawing.Size(64, 23)
        Me.rtbRxCDoff.TabIndex = 1
        Me.rtbRxCDoff.Tag = "D|-125|-70|"
        Me.rtbRxCDoff.Text = ""
        '
        'rtbRxCDon
        '
        Me.rtbRxCDon.Location = New System.Drawing.Point(79, 39)
        Me.rtbRxCDon.Name = "rtbRxCDon"
        Me.rtbRxCDon.Size = New System.Drawing.Size(64, 23)
        Me.rtbRxCDon.TabIndex = 0
        Me.rtbRxCDon.Tag = "D|-125|-70|"
        Me.rtbRxCDon.Text = ""
        '
        'gbAppFunctions
        '
        Me.gbAppFunctions.Controls.Add(Me.btnLoadDefaults)
        Me.gbAppFunctions.Controls.Add(Me.FlashFirmware_boot)
        Me.gbAppFunctions.Controls.Add(Me.PingApp)
        Me.gbAppFunctions.Controls.Add(Me.GotoBoot_app)
        Me.gbAppFunctions.Location = New System.Drawing.Point(501, 269)
        Me.gbAppFunctions.Name = "gbAppFunctions"
        Me.gbAppFunctions.Size = New System.Drawing.Size(122, 176)
        Me.gbAppFunctions.TabIndex = 142
        Me.gbAppFunctions.TabStop = False
        Me.gbAppFunctions.Text = "App Functions"
        '
        'btnLoadDefaults
        '
        Me.btnLoadDefaults.Location = New System.Drawing.Point(17, 135)
        Me.btnLoadDefaults.Name = "btnLoadDefaults"
        Me.btnLoadDefaults.Size = New System.Drawing.Size(94, 34)
        Me.btnLoadDefaults.TabIndex = 71
        Me.btnLoadDefaults.Text = "Load defaults"
        Me.btnLoadDefaults.UseVisualStyleBackColor = True
        '
        'FlashFirmware_boot
        '
        Me.FlashFirmware_boot.Location = New System.Drawing.Point(27, 20)
        Me.FlashFirmware_boot.Name = "FlashFirmware_boot"
        Me.FlashFirmware_boot.Size = New System.Drawing.Size(74, 40)
        Me.FlashFirmware_boot.TabIndex = 70
        Me.FlashFirmware_boot.Text = "Flash Firmware"
        Me.FlashFirmware_boot.UseVisualStyleBackColor = True
        '
        'PingApp
        '
        Me.PingApp.Location = New System.Drawing.Point(26, 64)
        Me.PingApp.Name = "PingApp"
        Me.PingApp.Size = New System.Drawing.Size(77, 25)
        Me.PingApp.TabIndex = 69
        Me.PingApp.Text = "Ping App"
        Me.PingApp.UseVisualStyleBackColor = True
        '
        'GotoBoot_app
        '
        Me.GotoBoot_app.Location = New System.Drawing.Point(26, 96)
        Me.GotoBoot_app.Name = "GotoBoot_app"
        Me.GotoBoot_app.Size = New System.Drawing.Size(77, 33)
        Me.GotoBoot_app.TabIndex = 68
        Me.GotoBoot_app.Text = "GoToBoot"
        Me.GotoBoot_app.UseVisualStyleBackColor = True
        '
        'gbBootFunctions
        '
        Me.gbBootFunctions.Controls.Add(Me.btnJumpToBoot_boot)
        Me.gbBootFunctions.Controls.Add(Me.btnReset_boot)
        Me.gbBootFunctions.Controls.Add(Me.btnJumpToApp_boot)
        Me.gbBootFunctions.Controls.Add(Me.btPingBoot_boot)
        Me.gbBootFunctions.Controls.Add(Me.EraseSector_boot)
        Me.gbBootFunctions.Controls.Add(Me.CheckCRC32_boot)
        Me.gbBootFunctions.Location = New System.Drawing.Point(621, 162)
        Me.gbBootFunctions.Name = "gbBootFunctions"
        Me.gbBootFunctions.Size = New System.Drawing.Size(111, 283)
        Me.gbBootFunctions.TabIndex = 141
        Me.gbBootFunctions.TabStop = False
        Me.gbBootFunctions.Text = "Boot Functions"
        Me.gbBootFunctions.Visible = False
        '
        'btnJumpToBoot_boot
        '
        Me.btnJumpToBoot_boot.Location = New System.Drawing.Point(20, 227)
        Me.btnJumpToBoot_boot.Name = "btnJumpToBoot_boot"
        Me.btnJumpToBoot_boot.Size = New System.Drawing.Size(74, 44)
        Me.btnJumpToBoot_boot.TabIndex = 74
        Me.btnJumpToBoot_boot.Text = "Jump to Boot"
        Me.btnJumpToBoot_boot.UseVisualStyleBackColor = True
        '
        'btnReset_boot
        '
        Me.btnReset_boot.Location = New System.Drawing.Point(21, 188)
        Me.btnReset_boot.Name = "btnReset_boot"
        Me.btnReset_boot.Size = New System.Drawing.Size(74, 32)
        Me.btnReset_boot.TabIndex = 73
        Me.btnReset_boot.Text = "Reset"
        Me.btnReset_boot.UseVisualStyleBackColor = True
        '
        'btnJumpToApp_boot
        '
        Me.btnJumpToApp_boot.Location = New System.Drawing.Point(21, 142)
        Me.btnJumpToApp_boot.Name = "btnJumpToApp_boot"
        Me.btnJumpToApp_boot.Size = New System.Drawing.Size(72, 40)
        Me.btnJumpToApp_boot.TabIndex = 72
        Me.btnJumpToApp_boot.Text = "Jump To App"
        Me.btnJumpToApp_boot.UseVisualStyleBackColor = True
        '
        'btPingBoot_boot
        '
        Me.btPingBoot_boot.Location = New System.Drawing.Point(21, 101)
        Me.btPingBoot_boot.Name = "btPingBoot_boot"
        Me.btPingBoot_boot.Size = New System.Drawing.Size(72, 40)
        Me.btPingBoot_boot.TabIndex = 71
        Me.btPingBoot_boot.Text = "Ping Boot"
        Me.btPingBoot_boot.UseVisualStyleBackColor = True
        '
        'EraseSector_boot
        '
        Me.EraseSector_boot.Location = New System.Drawing.Point(21, 60)
        Me.EraseSector_boot.Name = "EraseSector_boot"
        Me.EraseSector_boot.Size = New System.Drawing.Size(72, 40)
        Me.EraseSector_boot.TabIndex = 70
        Me.EraseSector_boot.Text = "Erase Sector"
        Me.EraseSector_boot.UseVisualStyleBackColor = True
        '
        'CheckCRC32_boot
        '
        Me.CheckCRC32_boot.Location = New System.Drawing.Point(21, 18)
        Me.CheckCRC32_boot.Name = "CheckCRC32_boot"
        Me.CheckCRC32_boot.Size = New System.Drawing.Size(72, 40)
        Me.CheckCRC32_boot.TabIndex = 69
        Me.CheckCRC32_boot.Text = "Check CRC32"
        Me.CheckCRC32_boot.UseVisualStyleBackColor = True
        '
        'gbSerialNumber
        '
        Me.gbSerialNumber.Controls.Add(Me.rtbSerNumb)
        Me.gbSerialNumber.Controls.Add(Me.cmdProgSerNumb)
        Me.gbSerialNumber.Location = New System.Drawing.Point(431, 6)
        Me.gbSerialNumber.Name = "gbSerialNumber"
        Me.gbSerialNumber.Size = New System.Drawing.Size(124, 94)
        Me.gbSerialNumber.TabIndex = 3
        Me.gbSerialNumber.TabStop = False
        Me.gbSerialNumber.Text = "Serial Number"
        '
        'rtbSerNumb
        '
        Me.rtbSerNumb.Location = New System.Drawing.Point(8, 22)
        Me.rtbSerNumb.MaxLength = 10
        Me.rtbSerNumb.Name = "rtbSerNumb"
        Me.rtbSerNumb.Size = New System.Drawing.Size(104, 21)
        Me.rtbSerNumb.TabIndex = 9
        Me.rtbSerNumb.Text = ""
        '
        'cmdProgSerNumb
        '
        Me.cmdProgSerNumb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProgSerNumb.Location = New System.Drawing.Point(8, 49)
        Me.cmdProgSerNumb.Name = "cmdProgSerNumb"
        Me.cmdProgSerNumb.Size = New System.Drawing.Size(104, 35)
        Me.cmdProgSerNumb.TabIndex = 7
        Me.cmdProgSerNumb.Text = "Set S/N"
        Me.cmdProgSerNumb.UseVisualStyleBackColor = True
        '
        'gbModelFreq
        '
        Me.gbModelFreq.Controls.Add(Me.gbSubBand)
        Me.gbModelFreq.Controls.Add(Me.gbfreq)
        Me.gbModelFreq.Location = New System.Drawing.Point(13, 3)
        Me.gbModelFreq.Name = "gbModelFreq"
        Me.gbModelFreq.Size = New System.Drawing.Size(408, 209)
        Me.gbModelFreq.TabIndex = 1
    End Sub

End Class
