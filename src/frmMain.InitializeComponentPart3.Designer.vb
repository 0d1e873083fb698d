Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'hsABALL1
        '
        Me.hsABALL1.Size = New System.Drawing.Size(174, 15)
        Me.hsABALL1.TabIndex = 0
        Me.hsABALL1.TabStop = True
        Me.hsABALL1.Tag = "D|0|255|"
        '
        'rtbABALL1
        '
        Me.rtbABALL1.AccessibleName = "rtbABALL1"
        Me.rtbABALL1.BackColor = System.Drawing.Color.Lime
        Me.rtbABALL1.Location = New System.Drawing.Point(226, 10)
        Me.rtbABALL1.MaxLength = 3
        Me.rtbABALL1.Name = "rtbABALL1"
        Me.rtbABALL1.Size = New System.Drawing.Size(45, 21)
        Me.rtbABALL1.TabIndex = 1
        Me.rtbABALL1.Tag = "D|0|255|"
        Me.rtbABALL1.Text = ""
        '
        'gbCustomBal
        '
        Me.gbCustomBal.Controls.Add(Me.hsCustBal)
        Me.gbCustomBal.Controls.Add(Me.rtbMODBAL)
        Me.gbCustomBal.Enabled = False
        Me.gbCustomBal.Location = New System.Drawing.Point(332, 198)
        Me.gbCustomBal.Name = "gbCustomBal"
        Me.gbCustomBal.Size = New System.Drawing.Size(274, 33)
        Me.gbCustomBal.TabIndex = 9
        Me.gbCustomBal.TabStop = False
        Me.gbCustomBal.Text = "Balance Alignment"
        '
        'hsCustBal
        '
        Me.hsCustBal.Location = New System.Drawing.Point(7, 15)
        Me.hsCustBal.Maximum = 264
        Me.hsCustBal.Name = "hsCustBal"
        Me.hsCustBal.Size = New System.Drawing.Size(174, 15)
        Me.hsCustBal.TabIndex = 0
        Me.hsCustBal.TabStop = True
        Me.hsCustBal.Tag = "D|0|255|"
        '
        'rtbMODBAL
        '
        Me.rtbMODBAL.AccessibleName = "rtbMODBAL"
        Me.rtbMODBAL.BackColor = System.Drawing.Color.Lime
        Me.rtbMODBAL.Location = New System.Drawing.Point(226, 13)
        Me.rtbMODBAL.MaxLength = 3
        Me.rtbMODBAL.Name = "rtbMODBAL"
        Me.rtbMODBAL.Size = New System.Drawing.Size(45, 21)
        Me.rtbMODBAL.TabIndex = 1
        Me.rtbMODBAL.Tag = "D|0|255|"
        Me.rtbMODBAL.Text = ""
        '
        'rbCustomBal
        '
        Me.rbCustomBal.AccessibleDescription = "CustBalance"
        Me.rbCustomBal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbCustomBal.Location = New System.Drawing.Point(41, 205)
        Me.rbCustomBal.Name = "rbCustomBal"
        Me.rbCustomBal.Size = New System.Drawing.Size(285, 19)
        Me.rbCustomBal.TabIndex = 4
        Me.rbCustomBal.Text = "Balance on TX frequency"
        Me.rbCustomBal.UseVisualStyleBackColor = True
        '
        'rbAutoDevU1
        '
        Me.rbAutoDevU1.AccessibleDescription = "Deviation"
        Me.rbAutoDevU1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbAutoDevU1.Location = New System.Drawing.Point(41, 49)
        Me.rbAutoDevU1.Name = "rbAutoDevU1"
        Me.rbAutoDevU1.Size = New System.Drawing.Size(285, 19)
        Me.rbAutoDevU1.TabIndex = 1
        Me.rbAutoDevU1.Text = "Deviation Auto Alignment at 470MHz"
        Me.rbAutoDevU1.UseVisualStyleBackColor = True
        '
        'gbABALH1
        '
        Me.gbABALH1.Controls.Add(Me.rtbABALH)
        Me.gbABALH1.Controls.Add(Me.hsABALH)
        Me.gbABALH1.Location = New System.Drawing.Point(332, 3)
        Me.gbABALH1.Name = "gbABALH1"
        Me.gbABALH1.Size = New System.Drawing.Size(274, 33)
        Me.gbABALH1.TabIndex = 0
        Me.gbABALH1.TabStop = False
        Me.gbABALH1.Text = "Balance"
        '
        'rtbABALH
        '
        Me.rtbABALH.AccessibleName = "rtbABALH"
        Me.rtbABALH.BackColor = System.Drawing.Color.Lime
        Me.rtbABALH.Location = New System.Drawing.Point(226, 9)
        Me.rtbABALH.MaxLength = 3
        Me.rtbABALH.Name = "rtbABALH"
        Me.rtbABALH.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbABALH.Size = New System.Drawing.Size(45, 21)
        Me.rtbABALH.TabIndex = 1
        Me.rtbABALH.Tag = "D|0|255|"
        Me.rtbABALH.Text = ""
        '
        'hsABALH
        '
        Me.hsABALH.Location = New System.Drawing.Point(7, 15)
        Me.hsABALH.Maximum = 264
        Me.hsABALH.Name = "hsABALH"
        Me.hsABALH.Size = New System.Drawing.Size(174, 15)
        Me.hsABALH.TabIndex = 0
        Me.hsABALH.TabStop = True
        Me.hsABALH.Tag = "D|0|255|"
        '
        'rbAutoDevL1
        '
        Me.rbAutoDevL1.AccessibleDescription = "Deviation"
        Me.rbAutoDevL1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbAutoDevL1.Location = New System.Drawing.Point(41, 127)
        Me.rbAutoDevL1.Name = "rbAutoDevL1"
        Me.rbAutoDevL1.Size = New System.Drawing.Size(285, 19)
        Me.rbAutoDevL1.TabIndex = 3
        Me.rbAutoDevL1.Text = "Deviation Auto Alignment at 450MHz"
        Me.rbAutoDevL1.UseVisualStyleBackColor = True
        '
        'rbAutoBalU1
        '
        Me.rbAutoBalU1.AccessibleDescription = "Balance"
        Me.rbAutoBalU1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbAutoBalU1.Location = New System.Drawing.Point(41, 10)
        Me.rbAutoBalU1.Name = "rbAutoBalU1"
        Me.rbAutoBalU1.Size = New System.Drawing.Size(285, 19)
        Me.rbAutoBalU1.TabIndex = 0
        Me.rbAutoBalU1.Text = "Balance Auto Alignment at 470MHz"
        Me.rbAutoBalU1.UseVisualStyleBackColor = True
        '
        'rbAutoBalL1
        '
        Me.rbAutoBalL1.AccessibleDescription = "Balance"
        Me.rbAutoBalL1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbAutoBalL1.Location = New System.Drawing.Point(41, 88)
        Me.rbAutoBalL1.Name = "rbAutoBalL1"
        Me.rbAutoBalL1.Size = New System.Drawing.Size(285, 19)
        Me.rbAutoBalL1.TabIndex = 2
        Me.rbAutoBalL1.Text = "Balance Auto Alignment at 450MHz"
        Me.rbAutoBalL1.UseVisualStyleBackColor = True
        '
        'lblRXFreqTrim
        '
        Me.lblRXFreqTrim.AccessibleDescription = "Receive Frequency: "
        Me.lblRXFreqTrim.BackColor = System.Drawing.SystemColors.Control
        Me.lblRXFreqTrim.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRXFreqTrim.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRXFreqTrim.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRXFreqTrim.Location = New System.Drawing.Point(3, 49)
        Me.lblRXFreqTrim.Name = "lblRXFreqTrim"
        Me.lblRXFreqTrim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRXFreqTrim.Size = New System.Drawing.Size(207, 18)
        Me.lblRXFreqTrim.TabIndex = 143
        Me.lblRXFreqTrim.Text = "Receive Frequency"
        '
        'lblTXFrequency
        '
        Me.lblTXFrequency.AccessibleDescription = "Transmit Frequency: "
        Me.lblTXFrequency.BackColor = System.Drawing.SystemColors.Control
        Me.lblTXFrequency.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTXFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTXFrequency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTXFrequency.Location = New System.Drawing.Point(3, 14)
        Me.lblTXFrequency.Name = "lblTXFrequency"
        Me.lblTXFrequency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTXFrequency.Size = New System.Drawing.Size(211, 18)
        Me.lblTXFrequency.TabIndex = 142
        Me.lblTXFrequency.Text = "Transmit Frequency"
        '
        'gbModemProtocol2
        '
        Me.gbModemProtocol2.Controls.Add(Me.rbNXDN_Prot)
        Me.gbModemProtocol2.Controls.Add(Me.rbSINE_GEN)
        Me.gbModemProtocol2.Controls.Add(Me.rbDMR1031HzMode)
        Me.gbModemProtocol2.Controls.Add(Me.rbDMR)
        Me.gbModemProtocol2.Controls.Add(Me.rb300HzModSetup)
        Me.gbModemProtocol2.Controls.Add(Me.rbTXCarrierMode)
        Me.gbModemProtocol2.Controls.Add(Me.rbAnalogProt)
        Me.gbModemProtocol2.Controls.Add(Me.rbStrProt)
        Me.gbModemProtocol2.Enabled = False
        Me.gbModemProtocol2.ForeColor = System.Drawing.SystemColors.MenuText
        Me.gbModemProtocol2.Location = New System.Drawing.Point(220, 7)
        Me.gbModemProtocol2.Name = "gbModemProtocol2"
        Me.gbModemProtocol2.Size = New System.Drawing.Size(414, 75)
        Me.gbModemProtocol2.TabIndex = 133
        Me.gbModemProtocol2.TabStop = False
        Me.gbModemProtocol2.Text = "Tx Alignment patterns"
        '
        'rbNXDN_Prot
        '
        Me.rbNXDN_Prot.AutoSize = True
        Me.rbNXDN_Prot.Location = New System.Drawing.Point(8, 162)
        Me.rbNXDN_Prot.Name = "rbNXDN_Prot"
        Me.rbNXDN_Prot.Size = New System.Drawing.Size(166, 19)
        Me.rbNXDN_Prot.TabIndex = 87
        Me.rbNXDN_Prot.Text = "NXDN or Analog  Protocol"
        Me.rbNXDN_Prot.UseVisualStyleBackColor = True
        '
        'rbSINE_GEN
        '
        Me.rbSINE_GEN.Location = New System.Drawing.Point(8, 53)
        Me.rbSINE_GEN.Name = "rbSINE_GEN"
        Me.rbSINE_GEN.Size = New System.Drawing.Size(217, 19)
        Me.rbSINE_GEN.TabIndex = 84
        Me.rbSINE_GEN.Text = "600Hz Sine Wave (Deviation setup)"
        Me.rbSINE_GEN.UseVisualStyleBackColor = True
        '
        'rbDMR1031HzMode
        '
        Me.rbDMR1031HzMode.Location = New System.Drawing.Point(240, 17)
        Me.rbDMR1031HzMode.Name = "rbDMR1031HzMode"
        Me.rbDMR1031HzMode.Size = New System.Drawing.Size(85, 19)
        Me.rbDMR1031HzMode.TabIndex = 83
        Me.rbDMR1031HzMode.Text = "DMR 1031"
        Me.rbDMR1031HzMode.UseVisualStyleBackColor = True
        '
        'rbDMR
        '
        Me.rbDMR.Location = New System.Drawing.Point(8, 17)
        Me.rbDMR.Name = "rbDMR"
        Me.rbDMR.Size = New System.Drawing.Size(54, 19)
        Me.rbDMR.TabIndex = 4
        Me.rbDMR.Text = "DMR"
        Me.rbDMR.UseVisualStyleBackColor = True
        '
        'rb300HzModSetup
        '
        Me.rb300HzModSetup.Location = New System.Drawing.Point(8, 35)
        Me.rb300HzModSetup.Name = "rb300HzModSetup"
        Me.rb300HzModSetup.Size = New System.Drawing.Size(226, 19)
        Me.rb300HzModSetup.TabIndex = 3
        Me.rb300HzModSetup.Text = "300Hz Square Wave (Balance setup)"
        Me.rb300HzModSetup.UseVisualStyleBackColor = True
        '
        'rbTXCarrierMode
        '
        Me.rbTXCarrierMode.Location = New System.Drawing.Point(240, 35)
        Me.rbTXCarrierMode.Name = "rbTXCarrierMode"
        Me.rbTXCarrierMode.Size = New System.Drawing.Size(174, 19)
        Me.rbTXCarrierMode.TabIndex = 78
        Me.rbTXCarrierMode.Text = "TX Carrier only (Trim setup)"
        Me.rbTXCarrierMode.UseVisualStyleBackColor = True
        '
        'rbAnalogProt
        '
        Me.rbAnalogProt.AutoSize = True
        Me.rbAnalogProt.Location = New System.Drawing.Point(8, 143)
        Me.rbAnalogProt.Name = "rbAnalogProt"
        Me.rbAnalogProt.Size = New System.Drawing.Size(111, 19)
        Me.rbAnalogProt.TabIndex = 2
        Me.rbAnalogProt.Text = "Analog Protocol"
        Me.rbAnalogProt.UseVisualStyleBackColor = True
        '
        'rbStrProt
        '
        Me.rbStrProt.AutoSize = True
        Me.rbStrProt.Location = New System.Drawing.Point(8, 124)
        Me.rbStrProt.Name = "rbStrProt"
        Me.rbStrProt.Size = New System.Drawing.Size(167, 19)
        Me.rbStrProt.TabIndex = 0
        Me.rbStrProt.Text = "Virtual Streaming Protocol"
        Me.rbStrProt.UseVisualStyleBackColor = True
        Me.rbStrProt.Visible = False
        '
        'btnAlignmentMode
        '
        Me.btnAlignmentMode.BackColor = System.Drawing.SystemColors.Control
        Me.btnAlignmentMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAlignmentMode.Location = New System.Drawing.Point(640, 42)
        Me.btnAlignmentMode.Name = "btnAlignmentMode"
        Me.btnAlignmentMode.Size = New System.Drawing.Size(110, 29)
        Me.btnAlignmentMode.TabIndex = 2
        Me.btnAlignmentMode.Text = "Analog"
        Me.btnAlignmentMode.UseVisualStyleBackColor = True
        Me.btnAlignmentMode.Visible = False
        '
        'tpRadioUsg
        '
        Me.tpRadioUsg.BackColor = System.Drawing.SystemColors.Control
        Me.tpRadioUsg.Controls.Add(Me.lblEventData)
        Me.tpRadioUsg.Controls.Add(Me.btnClearEvent)
        Me.tpRadioUsg.Controls.Add(Me.tlpEventData)
        Me.tpRadioUsg.Controls.Add(Me.cmdResetUsg)
        Me.tpRadioUsg.Controls.Add(Me.btnRadioUsage)
        Me.tpRadioUsg.Controls.Add(Me.tlpRUD)
        Me.tpRadioUsg.Location = New System.Drawing.Point(4, 24)
        Me.tpRadioUsg.Name = "tpRadioUsg"
        Me.tpRadioUsg.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRadioUsg.Size = New System.Drawing.Size(754, 446)
        Me.tpRadioUsg.TabIndex = 7
        Me.tpRadioUsg.Text = "Usage"
        '
        'lblEventData
        '
        Me.lblEventData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblEventData.Location = New System.Drawing.Point(10, 248)
        Me.lblEventData.Name = "lblEventData"
        Me.lblEventData.Size = New System.Drawing.Size(66, 15)
        Me.lblEventData.TabIndex = 28
        Me.lblEventData.Text = "Event Data"
        '
        'btnClearEvent
        '
        Me.btnClearEvent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearEvent.Location = New System.Drawing.Point(458, 259)
        Me.btnClearEvent.Name = "btnClearEvent"
        Me.btnClearEvent.Size = New System.Drawing.Size(108, 37)
        Me.btnClearEvent.TabIndex = 27
        Me.btnClearEvent.Text = "Clear Event Data"
        Me.btnClearEvent.UseVisualStyleBackColor = True
        '
        'tlpEventData
        '
        Me.tlpEventData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tlpEventData.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpEventData.ColumnCount = 5
        Me.tlpEventData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpEventData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpEventData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpEventData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpEventData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpEventData.Controls.Add(Me.lblTempoff1, 1, 1)
        Me.tlpEventData.Controls.Add(Me.lblTempon1, 0, 1)
        Me.tlpEventData.Controls.Add(Me.lblTempoff2, 1, 2)
        Me.tlpEventData.Controls.Add(Me.lblTempoff3, 1, 3)
        Me.tlpEventData.Controls.Add(Me.lblTempon3, 0, 3)
        Me.tlpEventData.Controls.Add(Me.lblTempon2, 0, 2)
        Me.tlpEventData.Controls.Add(Me.lblTempon4, 0, 4)
        Me.tlpEventData.Controls.Add(Me.lblTempon5, 0, 5)
        Me.tlpEventData.Controls.Add(Me.lblTempon6, 0, 6)
        Me.tlpEventData.Controls.Add(Me.lblTempoff4, 1, 4)
        Me.tlpEventData.Controls.Add(Me.lblTempoff5, 1, 5)
        Me.tlpEventData.Controls.Add(Me.lblTempoff6, 1, 6)
        Me.tlpEventData.Controls.Add(Me.lblTempoff, 1, 0)
        Me.tlpEventData.Controls.Add(Me.lblTxon1, 2, 1)
        Me.tlpEventData.Controls.Add(Me.lblTxon2, 2, 2)
        Me.tlpEventData.Controls.Add(Me.lblTxon3, 2, 3)
        Me.tlpEventData.Controls.Add(Me.lblTxon4, 2, 4)
        Me.tlpEventData.Controls.Add(Me.lblTxon5, 2, 5)
        Me.tlpEventData.Controls.Add(Me.lblTxon, 2, 0)
        Me.tlpEventData.Controls.Add(Me.lblTxoff, 3, 0)
        Me.tlpEventData.Controls.Add(Me.lblPercent, 4, 0)
        Me.tlpEventData.Controls.Add(Me.lblTxoff1, 3, 1)
        Me.tlpEventData.Controls.Add(Me.lblPercent1, 4, 1)
        Me.tlpEventData.Controls.Add(Me.lblTxoff2, 3, 2)
        Me.tlpEventData.Controls.Add(Me.lblTxoff3, 3, 3)
        Me.tlpEventData.Controls.Add(Me.lblPercent2, 4, 2)
        Me.tlpEventData.Controls.Add(Me.lblPercent3, 4, 3)
        Me.tlpEventData.Controls.Add(Me.lblPercent4, 4, 4)
        Me.tlpEventData.Controls.Add(Me.lblTxoff4, 3, 4)
        Me.tlpEventData.Controls.Add(Me.lblTxoff5, 3, 5)
        Me.tlpEventData.Controls.Add(Me.lblPercent5, 4, 5)
        Me.tlpEventData.Controls.Add(Me.lblPercent6, 4, 6)
        Me.tlpEventData.Controls.Add(Me.lblTxoff6, 3, 6)
        Me.tlpEventData.Controls.Add(Me.lblTxon6, 2, 6)
        Me.tlpEventData.Controls.Add(Me.lblTempon, 0, 0)
        Me.tlpEventData.Location = New System.Drawing.Point(6, 259)
        Me.tlpEventData.Name = "tlpEventData"
        Me.tlpEventData.RowCount = 7
        Me.tlpEventData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.tlpEventData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpEventData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpEventData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpEventData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpEventData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpEventData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.tlpEventData.Size = New System.Drawing.Size(446, 183)
        Me.tlpEventData.TabIndex = 26
        '
        'lblTempoff1
        '
        Me.lblTempoff1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempoff1.Location = New System.Drawing.Point(96, 31)
        Me.lblTempoff1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTempoff1.Name = "lblTempoff1"
        Me.lblTempoff1.Size = New System.Drawing.Size(82, 15)
        Me.lblTempoff1.TabIndex = 1
        Me.lblTempoff1.Text = "0100"
        Me.lblTempoff1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempon1
        '
        Me.lblTempon1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempon1.Location = New System.Drawing.Point(4, 31)
        Me.lblTempon1.Name = "lblTempon1"
        Me.lblTempon1.Size = New System.Drawing.Size(82, 15)
        Me.lblTempon1.TabIndex = 0
        Me.lblTempon1.Text = "0"
        Me.lblTempon1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempoff2
        '
        Me.lblTempoff2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempoff2.Location = New System.Drawing.Point(96, 56)
        Me.lblTempoff2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTempoff2.Name = "lblTempoff2"
        Me.lblTempoff2.Size = New System.Drawing.Size(82, 15)
        Me.lblTempoff2.TabIndex = 3
        Me.lblTempoff2.Text = "0"
        Me.lblTempoff2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempoff3
        '
        Me.lblTempoff3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempoff3.Location = New System.Drawing.Point(96, 81)
        Me.lblTempoff3.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTempoff3.Name = "lblTempoff3"
        Me.lblTempoff3.Size = New System.Drawing.Size(82, 15)
        Me.lblTempoff3.TabIndex = 5
        Me.lblTempoff3.Text = "0"
        Me.lblTempoff3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempon3
        '
        Me.lblTempon3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempon3.Location = New System.Drawing.Point(4, 81)
        Me.lblTempon3.Name = "lblTempon3"
        Me.lblTempon3.Size = New System.Drawing.Size(82, 15)
        Me.lblTempon3.TabIndex = 4
        Me.lblTempon3.Text = "0"
        Me.lblTempon3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempon2
        '
        Me.lblTempon2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempon2.Location = New System.Drawing.Point(4, 56)
        Me.lblTempon2.Name = "lblTempon2"
        Me.lblTempon2.Size = New System.Drawing.Size(82, 15)
        Me.lblTempon2.TabIndex = 2
        Me.lblTempon2.Text = "0"
        Me.lblTempon2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempon4
        '
        Me.lblTempon4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempon4.Location = New System.Drawing.Point(4, 106)
        Me.lblTempon4.Name = "lblTempon4"
        Me.lblTempon4.Size = New System.Drawing.Size(82, 15)
        Me.lblTempon4.TabIndex = 14
        Me.lblTempon4.Text = "0"
        Me.lblTempon4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempon5
        '
        Me.lblTempon5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempon5.Location = New System.Drawing.Point(4, 131)
        Me.lblTempon5.Name = "lblTempon5"
        Me.lblTempon5.Size = New System.Drawing.Size(82, 15)
        Me.lblTempon5.TabIndex = 16
        Me.lblTempon5.Text = "0"
        Me.lblTempon5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempon6
        '
        Me.lblTempon6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempon6.Location = New System.Drawing.Point(4, 159)
        Me.lblTempon6.Name = "lblTempon6"
        Me.lblTempon6.Size = New System.Drawing.Size(82, 15)
        Me.lblTempon6.TabIndex = 18
        Me.lblTempon6.Text = "0"
        Me.lblTempon6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempoff4
        '
        Me.lblTempoff4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempoff4.Location = New System.Drawing.Point(96, 106)
        Me.lblTempoff4.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTempoff4.Name = "lblTempoff4"
        Me.lblTempoff4.Size = New System.Drawing.Size(82, 15)
        Me.lblTempoff4.TabIndex = 15
        Me.lblTempoff4.Text = "0"
        Me.lblTempoff4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempoff5
        '
        Me.lblTempoff5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempoff5.Location = New System.Drawing.Point(96, 131)
        Me.lblTempoff5.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTempoff5.Name = "lblTempoff5"
        Me.lblTempoff5.Size = New System.Drawing.Size(82, 15)
        Me.lblTempoff5.TabIndex = 17
        Me.lblTempoff5.Text = "0"
        Me.lblTempoff5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempoff6
        '
        Me.lblTempoff6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempoff6.Location = New System.Drawing.Point(96, 159)
        Me.lblTempoff6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTempoff6.Name = "lblTempoff6"
        Me.lblTempoff6.Size = New System.Drawing.Size(82, 15)
        Me.lblTempoff6.TabIndex = 19
        Me.lblTempoff6.Text = "0"
        Me.lblTempoff6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempoff
        '
        Me.lblTempoff.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempoff.Location = New System.Drawing.Point(99, 6)
        Me.lblTempoff.Name = "lblTempoff"
        Me.lblTempoff.Size = New System.Drawing.Size(76, 15)
        Me.lblTempoff.TabIndex = 25
        Me.lblTempoff.Text = "Temp Off (C)"
        '
        'lblTxon1
        '
        Me.lblTxon1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxon1.Location = New System.Drawing.Point(185, 31)
        Me.lblTxon1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxon1.Name = "lblTxon1"
        Me.lblTxon1.Size = New System.Drawing.Size(82, 15)
        Me.lblTxon1.TabIndex = 26
        Me.lblTxon1.Text = "0"
        Me.lblTxon1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTxon2
        '
        Me.lblTxon2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxon2.Location = New System.Drawing.Point(185, 56)
        Me.lblTxon2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxon2.Name = "lblTxon2"
        Me.lblTxon2.Size = New System.Drawing.Size(82, 15)
        Me.lblTxon2.TabIndex = 27
        Me.lblTxon2.Text = "0"
        Me.lblTxon2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTxon3
        '
        Me.lblTxon3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxon3.Location = New System.Drawing.Point(185, 81)
        Me.lblTxon3.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxon3.Name = "lblTxon3"
        Me.lblTxon3.Size = New System.Drawing.Size(82, 15)
        Me.lblTxon3.TabIndex = 28
        Me.lblTxon3.Text = "0"
        Me.lblTxon3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTxon4
        '
        Me.lblTxon4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxon4.Location = New System.Drawing.Point(185, 106)
        Me.lblTxon4.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxon4.Name = "lblTxon4"
        Me.lblTxon4.Size = New System.Drawing.Size(82, 15)
        Me.lblTxon4.TabIndex = 29
        Me.lblTxon4.Text = "0"
        Me.lblTxon4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTxon5
        '
        Me.lblTxon5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxon5.Location = New System.Drawing.Point(185, 131)
        Me.lblTxon5.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxon5.Name = "lblTxon5"
        Me.lblTxon5.Size = New System.Drawing.Size(82, 15)
        Me.lblTxon5.TabIndex = 30
        Me.lblTxon5.Text = "0"
        Me.lblTxon5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTxon
        '
        Me.lblTxon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxon.Location = New System.Drawing.Point(196, 6)
        Me.lblTxon.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxon.Name = "lblTxon"
        Me.lblTxon.Size = New System.Drawing.Size(71, 15)
        Me.lblTxon.TabIndex = 31
        Me.lblTxon.Text = "Tx On (Sec)"
        '
        'lblTxoff
        '
        Me.lblTxoff.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxoff.Location = New System.Drawing.Point(286, 6)
        Me.lblTxoff.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxoff.Name = "lblTxoff"
        Me.lblTxoff.Size = New System.Drawing.Size(70, 15)
        Me.lblTxoff.TabIndex = 32
        Me.lblTxoff.Text = "Tx Off (Sec)"
        '
        'lblPercent
        '
        Me.lblPercent.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPercent.Location = New System.Drawing.Point(360, 6)
        Me.lblPercent.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(85, 15)
        Me.lblPercent.TabIndex = 33
        Me.lblPercent.Text = "Duty Cycle (%)"
        '
        'lblTxoff1
        '
        Me.lblTxoff1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxoff1.Location = New System.Drawing.Point(274, 31)
        Me.lblTxoff1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxoff1.Name = "lblTxoff1"
        Me.lblTxoff1.Size = New System.Drawing.Size(82, 15)
        Me.lblTxoff1.TabIndex = 34
        Me.lblTxoff1.Text = "0"
        Me.lblTxoff1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPercent1
        '
        Me.lblPercent1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPercent1.Location = New System.Drawing.Point(363, 31)
        Me.lblPercent1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblPercent1.Name = "lblPercent1"
        Me.lblPercent1.Size = New System.Drawing.Size(82, 15)
        Me.lblPercent1.TabIndex = 35
        Me.lblPercent1.Text = "0"
        Me.lblPercent1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTxoff2
        '
        Me.lblTxoff2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxoff2.Location = New System.Drawing.Point(274, 56)
        Me.lblTxoff2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxoff2.Name = "lblTxoff2"
        Me.lblTxoff2.Size = New System.Drawing.Size(82, 15)
        Me.lblTxoff2.TabIndex = 36
        Me.lblTxoff2.Text = "0"
        Me.lblTxoff2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTxoff3
        '
        Me.lblTxoff3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxoff3.Location = New System.Drawing.Point(274, 81)
        Me.lblTxoff3.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxoff3.Name = "lblTxoff3"
        Me.lblTxoff3.Size = New System.Drawing.Size(82, 15)
        Me.lblTxoff3.TabIndex = 37
        Me.lblTxoff3.Text = "0"
        Me.lblTxoff3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPercent2
        '
        Me.lblPercent2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPercent2.Location = New System.Drawing.Point(363, 56)
        Me.lblPercent2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblPercent2.Name = "lblPercent2"
        Me.lblPercent2.Size = New System.Drawing.Size(82, 15)
        Me.lblPercent2.TabIndex = 38
        Me.lblPercent2.Text = "0"
        Me.lblPercent2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPercent3
        '
        Me.lblPercent3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPercent3.Location = New System.Drawing.Point(363, 81)
        Me.lblPercent3.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblPercent3.Name = "lblPercent3"
        Me.lblPercent3.Size = New System.Drawing.Size(82, 15)
        Me.lblPercent3.TabIndex = 39
        Me.lblPercent3.Text = "0"
        Me.lblPercent3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPercent4
        '
        Me.lblPercent4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPercent4.Location = New System.Drawing.Point(363, 106)
        Me.lblPercent4.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblPercent4.Name = "lblPercent4"
        Me.lblPercent4.Size = New System.Drawing.Size(82, 15)
        Me.lblPercent4.TabIndex = 40
        Me.lblPercent4.Text = "0"
        Me.lblPercent4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTxoff4
        '
        Me.lblTxoff4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxoff4.Location = New System.Drawing.Point(274, 106)
        Me.lblTxoff4.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxoff4.Name = "lblTxoff4"
        Me.lblTxoff4.Size = New System.Drawing.Size(82, 15)
        Me.lblTxoff4.TabIndex = 41
        Me.lblTxoff4.Text = "0"
        Me.lblTxoff4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTxoff5
        '
        Me.lblTxoff5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxoff5.Location = New System.Drawing.Point(274, 131)
        Me.lblTxoff5.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxoff5.Name = "lblTxoff5"
        Me.lblTxoff5.Size = New System.Drawing.Size(82, 15)
        Me.lblTxoff5.TabIndex = 42
        Me.lblTxoff5.Text = "0"
        Me.lblTxoff5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPercent5
        '
        Me.lblPercent5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPercent5.Location = New System.Drawing.Point(363, 131)
        Me.lblPercent5.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblPercent5.Name = "lblPercent5"
        Me.lblPercent5.Size = New System.Drawing.Size(82, 15)
        Me.lblPercent5.TabIndex = 43
        Me.lblPercent5.Text = "0"
        Me.lblPercent5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPercent6
        '
        Me.lblPercent6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPercent6.Location = New System.Drawing.Point(363, 159)
        Me.lblPercent6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblPercent6.Name = "lblPercent6"
        Me.lblPercent6.Size = New System.Drawing.Size(82, 15)
        Me.lblPercent6.TabIndex = 44
        Me.lblPercent6.Text = "0"
        Me.lblPercent6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTxoff6
        '
        Me.lblTxoff6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxoff6.Location = New System.Drawing.Point(274, 159)
        Me.lblTxoff6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxoff6.Name = "lblTxoff6"
        Me.lblTxoff6.Size = New System.Drawing.Size(82, 15)
        Me.lblTxoff6.TabIndex = 45
        Me.lblTxoff6.Text = "0"
        Me.lblTxoff6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTxon6
        '
        Me.lblTxon6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTxon6.Location = New System.Drawing.Point(185, 159)
        Me.lblTxon6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTxon6.Name = "lblTxon6"
        Me.lblTxon6.Size = New System.Drawing.Size(82, 15)
        Me.lblTxon6.TabIndex = 46
        Me.lblTxon6.Text = "0"
        Me.lblTxon6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTempon
        '
        Me.lblTempon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTempon.Location = New System.Drawing.Point(9, 6)
        Me.lblTempon.Name = "lblTempon"
        Me.lblTempon.Size = New System.Drawing.Size(77, 15)
        Me.lblTempon.TabIndex = 47
        Me.lblTempon.Text = "Temp On (C)"
        '
        'cmdResetUsg
        '
        Me.cmdResetUsg.Location = New System.Drawing.Point(643, 11)
        Me.cmdResetUsg.Name = "cmdResetUsg"
        Me.cmdResetUsg.Size = New System.Drawing.Size(108, 37)
        Me.cmdResetUsg.TabIndex = 25
        Me.cmdResetUsg.Text = "Clear Usage"
        Me.cmdResetUsg.UseVisualStyleBackColor = True
        '
        'btnRadioUsage
        '
        Me.btnRadioUsage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRadioUsage.Location = New System.Drawing.Point(458, 11)
        Me.btnRadioUsage.Name = "btnRadioUsage"
        Me.btnRadioUsage.Size = New System.Drawing.Size(111, 37)
        Me.btnRadioUsage.TabIndex = 24
        Me.btnRadioUsage.Text = "Get Radio Usage"
        Me.btnRadioUsage.UseVisualStyleBackColor = True
        '
        'tlpRUD
        '
        Me.tlpRUD.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpRUD.ColumnCount = 2
        Me.tlpRUD.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRUD.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRUD.Controls.Add(Me.lblDateRead, 1, 0)
        Me.tlpRUD.Controls.Add(Me.lblDateRead2, 0, 0)
        Me.tlpRUD.Controls.Add(Me.lblRadioOnTime2, 0, 1)
        Me.tlpRUD.Controls.Add(Me.lblTotal_TX_Time2, 0, 2)
        Me.tlpRUD.Controls.Add(Me.lblNumofPTTs2, 0, 3)
        Me.tlpRUD.Controls.Add(Me.lblTOT_Act2, 0, 4)
        Me.tlpRUD.Controls.Add(Me.lblRadioOnTime, 1, 1)
        Me.tlpRUD.Controls.Add(Me.lblRXSynthOOL2, 0, 5)
        Me.tlpRUD.Controls.Add(Me.lblTXSynthOOL2, 0, 6)
        Me.tlpRUD.Controls.Add(Me.lblTimesTurnOn2, 0, 7)
        Me.tlpRUD.Controls.Add(Me.lblTimesTurnOff2, 0, 8)
        Me.tlpRUD.Controls.Add(Me.lblTotal_TX_Time, 1, 2)
        Me.tlpRUD.Controls.Add(Me.lblNumofPTTs, 1, 3)
        Me.tlpRUD.Controls.Add(Me.lblTOT_Act, 1, 4)
        Me.tlpRUD.Controls.Add(Me.lblRXSynthOOL, 1, 5)
        Me.tlpRUD.Controls.Add(Me.lblTXSynthOOL, 1, 6)
        Me.tlpRUD.Controls.Add(Me.lblTimesTurnOn, 1, 7)
        Me.tlpRUD.Controls.Add(Me.lbl_WDT_count, 1, 8)
        Me.tlpRUD.Location = New System.Drawing.Point(7, 6)
        Me.tlpRUD.Name = "tlpRUD"
        Me.tlpRUD.RowCount = 9
        Me.tlpRUD.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpRUD.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpRUD.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpRUD.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpRUD.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpRUD.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpRUD.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpRUD.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpRUD.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpRUD.Size = New System.Drawing.Size(444, 227)
        Me.tlpRUD.TabIndex = 23
        '
        'lblDateRead
        '
        Me.lblDateRead.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDateRead.Location = New System.Drawing.Point(215, 5)
        Me.lblDateRead.Name = "lblDateRead"
        Me.lblDateRead.Size = New System.Drawing.Size(225, 15)
        Me.lblDateRead.TabIndex = 28
        Me.lblDateRead.Text = "lblDateRead"
        Me.lblDateRead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDateRead2
        '
        Me.lblDateRead2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDateRead2.Location = New System.Drawing.Point(4, 5)
        Me.lblDateRead2.Name = "lblDateRead2"
        Me.lblDateRead2.Size = New System.Drawing.Size(72, 15)
        Me.lblDateRead2.TabIndex = 27
        Me.lblDateRead2.Text = "When Read"
        '
        'lblRadioOnTime2
        '
        Me.lblRadioOnTime2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRadioOnTime2.Location = New System.Drawing.Point(4, 30)
        Me.lblRadioOnTime2.Name = "lblRadioOnTime2"
        Me.lblRadioOnTime2.Size = New System.Drawing.Size(93, 15)
        Me.lblRadioOnTime2.TabIndex = 0
        Me.lblRadioOnTime2.Text = "Radio On Time:"
        '
        'lblTotal_TX_Time2
        '
        Me.lblTotal_TX_Time2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTotal_TX_Time2.Location = New System.Drawing.Point(4, 55)
        Me.lblTotal_TX_Time2.Name = "lblTotal_TX_Time2"
        Me.lblTotal_TX_Time2.Size = New System.Drawing.Size(83, 15)
        Me.lblTotal_TX_Time2.TabIndex = 2
        Me.lblTotal_TX_Time2.Text = "Total TX Time"
        '
        'lblNumofPTTs2
        '
        Me.lblNumofPTTs2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNumofPTTs2.Location = New System.Drawing.Point(4, 80)
        Me.lblNumofPTTs2.Name = "lblNumofPTTs2"
        Me.lblNumofPTTs2.Size = New System.Drawing.Size(98, 15)
        Me.lblNumofPTTs2.TabIndex = 4
        Me.lblNumofPTTs2.Text = "Number Of PTTs"
        '
        'lblTOT_Act2
        '
        Me.lblTOT_Act2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTOT_Act2.Location = New System.Drawing.Point(4, 105)
        Me.lblTOT_Act2.Name = "lblTOT_Act2"
        Me.lblTOT_Act2.Size = New System.Drawing.Size(90, 15)
        Me.lblTOT_Act2.TabIndex = 14
        Me.lblTOT_Act2.Text = "TOT Activations"
        '
        'lblRadioOnTime
        '
        Me.lblRadioOnTime.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblRadioOnTime.Location = New System.Drawing.Point(218, 30)
        Me.lblRadioOnTime.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblRadioOnTime.Name = "lblRadioOnTime"
        Me.lblRadioOnTime.Size = New System.Drawing.Size(225, 15)
        Me.lblRadioOnTime.TabIndex = 1
        Me.lblRadioOnTime.Text = "lblRadioOnTime"
        Me.lblRadioOnTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRadioOnTime.Visible = False
        '
        'lblRXSynthOOL2
        '
        Me.lblRXSynthOOL2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRXSynthOOL2.Location = New System.Drawing.Point(4, 130)
        Me.lblRXSynthOOL2.Name = "lblRXSynthOOL2"
        Me.lblRXSynthOOL2.Size = New System.Drawing.Size(199, 15)
        Me.lblRXSynthOOL2.TabIndex = 16
        Me.lblRXSynthOOL2.Text = "Times RX  Synthesizer Out Of Lock."
        '
        'lblTXSynthOOL2
        '
        Me.lblTXSynthOOL2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTXSynthOOL2.Location = New System.Drawing.Point(4, 155)
        Me.lblTXSynthOOL2.Name = "lblTXSynthOOL2"
        Me.lblTXSynthOOL2.Size = New System.Drawing.Size(197, 15)
        Me.lblTXSynthOOL2.TabIndex = 18
        Me.lblTXSynthOOL2.Text = "Times TX  Synthesizer Out Of Lock."
        '
        'lblTimesTurnOn2
        '
        Me.lblTimesTurnOn2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTimesTurnOn2.Location = New System.Drawing.Point(4, 180)
        Me.lblTimesTurnOn2.Name = "lblTimesTurnOn2"
        Me.lblTimesTurnOn2.Size = New System.Drawing.Size(138, 15)
        Me.lblTimesTurnOn2.TabIndex = 20
        Me.lblTimesTurnOn2.Text = "Times Radio Turned On"
        '
        'lblTimesTurnOff2
        '
        Me.lblTimesTurnOff2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTimesTurnOff2.Location = New System.Drawing.Point(4, 206)
        Me.lblTimesTurnOff2.Name = "lblTimesTurnOff2"
        Me.lblTimesTurnOff2.Size = New System.Drawing.Size(148, 15)
        Me.lblTimesTurnOff2.TabIndex = 22
        Me.lblTimesTurnOff2.Text = "Times Watch Dog expired"
        '
        'lblTotal_TX_Time
        '
        Me.lblTotal_TX_Time.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTotal_TX_Time.Location = New System.Drawing.Point(218, 55)
        Me.lblTotal_TX_Time.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTotal_TX_Time.Name = "lblTotal_TX_Time"
        Me.lblTotal_TX_Time.Size = New System.Drawing.Size(225, 15)
        Me.lblTotal_TX_Time.TabIndex = 3
        Me.lblTotal_TX_Time.Text = "lblTotal_TX_Time"
        Me.lblTotal_TX_Time.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotal_TX_Time.Visible = False
        '
        'lblNumofPTTs
        '
        Me.lblNumofPTTs.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblNumofPTTs.Location = New System.Drawing.Point(218, 80)
        Me.lblNumofPTTs.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblNumofPTTs.Name = "lblNumofPTTs"
        Me.lblNumofPTTs.Size = New System.Drawing.Size(225, 15)
        Me.lblNumofPTTs.TabIndex = 5
        Me.lblNumofPTTs.Text = "lblNumofPTTs"
        Me.lblNumofPTTs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNumofPTTs.Visible = False
        '
        'lblTOT_Act
        '
        Me.lblTOT_Act.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTOT_Act.Location = New System.Drawing.Point(218, 105)
        Me.lblTOT_Act.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTOT_Act.Name = "lblTOT_Act"
        Me.lblTOT_Act.Size = New System.Drawing.Size(225, 15)
        Me.lblTOT_Act.TabIndex = 15
        Me.lblTOT_Act.Text = "lblTOT_Act"
        Me.lblTOT_Act.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTOT_Act.Visible = False
        '
        'lblRXSynthOOL
        '
        Me.lblRXSynthOOL.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblRXSynthOOL.Location = New System.Drawing.Point(218, 130)
        Me.lblRXSynthOOL.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblRXSynthOOL.Name = "lblRXSynthOOL"
        Me.lblRXSynthOOL.Size = New System.Drawing.Size(225, 15)
        Me.lblRXSynthOOL.TabIndex = 17
        Me.lblRXSynthOOL.Text = "lvlRXSynthOOL"
        Me.lblRXSynthOOL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRXSynthOOL.Visible = False
        '
        'lblTXSynthOOL
        '
        Me.lblTXSynthOOL.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTXSynthOOL.Location = New System.Drawing.Point(218, 155)
        Me.lblTXSynthOOL.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTXSynthOOL.Name = "lblTXSynthOOL"
        Me.lblTXSynthOOL.Size = New System.Drawing.Size(225, 15)
        Me.lblTXSynthOOL.TabIndex = 19
        Me.lblTXSynthOOL.Text = "lvlTXSynthOOL"
        Me.lblTXSynthOOL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTimesTurnOn
        '
        Me.lblTimesTurnOn.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTimesTurnOn.Location = New System.Drawing.Point(218, 180)
        Me.lblTimesTurnOn.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTimesTurnOn.Name = "lblTimesTurnOn"
        Me.lblTimesTurnOn.Size = New System.Drawing.Size(225, 15)
        Me.lblTimesTurnOn.TabIndex = 21
        Me.lblTimesTurnOn.Text = "lblturn_on_count"
        Me.lblTimesTurnOn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTimesTurnOn.Visible = False
        '
        'lbl_WDT_count
        '
        Me.lbl_WDT_count.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbl_WDT_count.Location = New System.Drawing.Point(218, 206)
        Me.lbl_WDT_count.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lbl_WDT_count.Name = "lbl_WDT_count"
        Me.lbl_WDT_count.Size = New System.Drawing.Size(225, 15)
        Me.lbl_WDT_count.TabIndex = 23
        Me.lbl_WDT_count.Text = "lblwdt_count"
        Me.lbl_WDT_count.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_WDT_count.Visible = False
        '
        'tpSummary
        '
        Me.tpSummary.BackColor = System.Drawing.SystemColors.Control
        Me.tpSummary.Controls.Add(Me.tlpSumRadioID)
        Me.tpSummary.Controls.Add(Me.gbFactoryAlignments)
        Me.tpSummary.Location = New System.Drawing.Point(4, 24)
        Me.tpSummary.Name = "tpSummary"
    End Sub
End Class
