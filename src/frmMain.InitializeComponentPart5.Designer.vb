Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        gbModelFreq.TabStop = False
        gbModelFreq.Text = "Model Information"
        '
        'gbSubBand
        '
        gbSubBand.Controls.Add(rtbSubBand)
        gbSubBand.Controls.Add(lbl_SubBand)
        gbSubBand.Controls.Add(rbSBOther)
        gbSubBand.Controls.Add(rbSB_0)
        gbSubBand.Controls.Add(rbSB_M)
        gbSubBand.Controls.Add(rbSB_G)
        gbSubBand.Controls.Add(rbSB_B)
        gbSubBand.Controls.Add(rbSB_A)
        gbSubBand.Location = New System.Drawing.Point(14, 19)
        gbSubBand.Name = "gbSubBand"
        gbSubBand.Size = New System.Drawing.Size(84, 183)
        gbSubBand.TabIndex = 2
        gbSubBand.TabStop = False
        gbSubBand.Text = "Sub-Band"
        rtbSubBand.Location = New System.Drawing.Point(15, 151)
        rtbSubBand.MaxLength = 1
        rtbSubBand.Name = "rtbSubBand"
        rtbSubBand.Size = New System.Drawing.Size(36, 21)
        rtbSubBand.TabIndex = 9
        rtbSubBand.Text = ""
        lbl_SubBand.Location = New System.Drawing.Point(57, 154)
        lbl_SubBand.Name = "lbl_SubBand"
        lbl_SubBand.Size = New System.Drawing.Size(27, 18)
        lbl_SubBand.TabIndex = 9
        lbl_SubBand.Text = "??"
        rbSBOther.Location = New System.Drawing.Point(15, 127)
        rbSBOther.Name = "rbSBOther"
        rbSBOther.Size = New System.Drawing.Size(55, 19)
        rbSBOther.TabIndex = 9
        rbSBOther.TabStop = True
        rbSBOther.Text = "Other"
        rbSBOther.UseVisualStyleBackColor = True
        rbSB_0.Location = New System.Drawing.Point(15, 105)
        rbSB_0.Name = "rbSB_0"
        rbSB_0.Size = New System.Drawing.Size(34, 19)
        rbSB_0.TabIndex = 8
        rbSB_0.TabStop = True
        rbSB_0.Text = "O"
        rbSB_0.UseVisualStyleBackColor = True
        rbSB_M.Location = New System.Drawing.Point(15, 83)
        rbSB_M.Name = "rbSB_M"
        rbSB_M.Size = New System.Drawing.Size(36, 19)
        rbSB_M.TabIndex = 7
        rbSB_M.TabStop = True
        rbSB_M.Text = "M"
        rbSB_M.UseVisualStyleBackColor = True
        rbSB_G.Location = New System.Drawing.Point(15, 61)
        rbSB_G.Name = "rbSB_G"
        rbSB_G.Size = New System.Drawing.Size(34, 19)
        rbSB_G.TabIndex = 6
        rbSB_G.TabStop = True
        rbSB_G.Text = "G"
        rbSB_G.UseVisualStyleBackColor = True
        rbSB_B.Location = New System.Drawing.Point(15, 39)
        rbSB_B.Name = "rbSB_B"
        rbSB_B.Size = New System.Drawing.Size(33, 19)
        rbSB_B.TabIndex = 5
        rbSB_B.TabStop = True
        rbSB_B.Text = "B"
        rbSB_B.UseVisualStyleBackColor = True
        rbSB_A.Location = New System.Drawing.Point(15, 17)
        rbSB_A.Name = "rbSB_A"
        rbSB_A.Size = New System.Drawing.Size(32, 19)
        rbSB_A.TabIndex = 4
        rbSB_A.TabStop = True
        rbSB_A.Text = "A"
        rbSB_A.UseVisualStyleBackColor = True
        '
        'gbfreq
        '
        gbfreq.Controls.Add(gbAlignFreq)
        gbfreq.Controls.Add(gbBandEdgefreq)
        gbfreq.Location = New System.Drawing.Point(108, 17)
        gbfreq.Name = "gbfreq"
        gbfreq.Size = New System.Drawing.Size(292, 185)
        gbfreq.TabIndex = 7
        gbfreq.TabStop = False
        gbfreq.Text = "Band Edge Frequencies"
        '
        'gbAlignFreq
        '
        gbAlignFreq.Controls.Add(lblAFreqHigh)
        gbAlignFreq.Controls.Add(lblAFreqLow)
        gbAlignFreq.Controls.Add(rtbAFreqHigh)
        gbAlignFreq.Controls.Add(rtbAFreqLow)
        gbAlignFreq.Location = New System.Drawing.Point(8, 100)
        gbAlignFreq.Name = "gbAlignFreq"
        gbAlignFreq.Size = New System.Drawing.Size(281, 77)
        gbAlignFreq.TabIndex = 5
        gbAlignFreq.TabStop = False
        gbAlignFreq.Text = "Auto-Align Frequencies"
        '
        'lblAFreqHigh
        '
        lblAFreqHigh.Location = New System.Drawing.Point(9, 46)
        lblAFreqHigh.Name = "lblAFreqHigh"
        lblAFreqHigh.Size = New System.Drawing.Size(136, 15)
        lblAFreqHigh.TabIndex = 2
        lblAFreqHigh.Text = "Upper Band edge (470)"
        '
        'lblAFreqLow
        '
        lblAFreqLow.Location = New System.Drawing.Point(8, 21)
        lblAFreqLow.Name = "lblAFreqLow"
        lblAFreqLow.Size = New System.Drawing.Size(136, 15)
        lblAFreqLow.TabIndex = 1
        lblAFreqLow.Text = "Lower Band edge (450)"
        '
        'rtbAFreqHigh
        '
        rtbAFreqHigh.AccessibleName = "rtbAFreqHigh"
        rtbAFreqHigh.Location = New System.Drawing.Point(192, 41)
        rtbAFreqHigh.MaxLength = 3
        rtbAFreqHigh.Name = "rtbAFreqHigh"
        rtbAFreqHigh.Size = New System.Drawing.Size(83, 21)
        rtbAFreqHigh.TabIndex = 11
        rtbAFreqHigh.Text = ""
        '
        'rtbAFreqLow
        '
        rtbAFreqLow.AccessibleName = "rtbAFreqLow"
        rtbAFreqLow.Location = New System.Drawing.Point(192, 14)
        rtbAFreqLow.MaxLength = 3
        rtbAFreqLow.Name = "rtbAFreqLow"
        rtbAFreqLow.Size = New System.Drawing.Size(83, 21)
        rtbAFreqLow.TabIndex = 12
        rtbAFreqLow.Text = ""
        '
        'gbBandEdgefreq
        '
        gbBandEdgefreq.Controls.Add(lblFREQHILIM)
        gbBandEdgefreq.Controls.Add(lblFREQLOWLIM)
        gbBandEdgefreq.Controls.Add(rtbFREQLOWLIM)
        gbBandEdgefreq.Controls.Add(rtbFREQHILIM)
        gbBandEdgefreq.Location = New System.Drawing.Point(8, 17)
        gbBandEdgefreq.Name = "gbBandEdgefreq"
        gbBandEdgefreq.Size = New System.Drawing.Size(281, 77)
        gbBandEdgefreq.TabIndex = 3
        gbBandEdgefreq.TabStop = False
        gbBandEdgefreq.Text = "Frequency Programming Limits"
        '
        'lblFREQHILIM
        '
        lblFREQHILIM.Location = New System.Drawing.Point(8, 48)
        lblFREQHILIM.Name = "lblFREQHILIM"
        lblFREQHILIM.Size = New System.Drawing.Size(178, 15)
        lblFREQHILIM.TabIndex = 2
        lblFREQHILIM.Text = "Upper Band edge (470000000)"
        '
        'lblFREQLOWLIM
        '
        lblFREQLOWLIM.Location = New System.Drawing.Point(8, 21)
        lblFREQLOWLIM.Name = "lblFREQLOWLIM"
        lblFREQLOWLIM.Size = New System.Drawing.Size(178, 15)
        lblFREQLOWLIM.TabIndex = 1
        lblFREQLOWLIM.Text = "Lower Band edge (450000000)"
        '
        'rtbFREQLOWLIM
        '
        rtbFREQLOWLIM.AccessibleName = "rtbFREQLOWLIM"
        rtbFREQLOWLIM.Location = New System.Drawing.Point(192, 18)
        rtbFREQLOWLIM.MaxLength = 9
        rtbFREQLOWLIM.Name = "rtbFREQLOWLIM"
        rtbFREQLOWLIM.Size = New System.Drawing.Size(83, 21)
        rtbFREQLOWLIM.TabIndex = 10
        rtbFREQLOWLIM.Text = ""
        '
        'rtbFREQHILIM
        '
        rtbFREQHILIM.AccessibleName = "rtbFREQHILIM"
        rtbFREQHILIM.Location = New System.Drawing.Point(192, 45)
        rtbFREQHILIM.MaxLength = 9
        rtbFREQHILIM.Name = "rtbFREQHILIM"
        rtbFREQHILIM.Size = New System.Drawing.Size(83, 21)
        rtbFREQHILIM.TabIndex = 11
        rtbFREQHILIM.Text = ""
        '
        'pnlTerminal
        '
        pnlTerminal.Controls.Add(rtbTerm)
        pnlTerminal.Location = New System.Drawing.Point(3, 483)
        pnlTerminal.Name = "pnlTerminal"
        pnlTerminal.Size = New System.Drawing.Size(762, 481)
        pnlTerminal.TabIndex = 120
        pnlTerminal.Visible = False
        '
        'frmMain
        '
        AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        BackColor = System.Drawing.SystemColors.Control
        ClientSize = New System.Drawing.Size(770, 514)
        Controls.Add(lblComStatus)
        Controls.Add(tlpButtonsMain)
        Controls.Add(MainMenu1)
        Controls.Add(flpMain)
        Cursor = System.Windows.Forms.Cursors.Default
        Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        KeyPreview = True
        Location = New System.Drawing.Point(13, 56)
        Name = "frmMain"
        RightToLeft = System.Windows.Forms.RightToLeft.No
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Text = "frmMain"
        MainMenu1.ResumeLayout(False)
        MainMenu1.PerformLayout()

        FrameStatus.ResumeLayout(False)
        tlpButtonsMain.ResumeLayout(False)
        flpMain.ResumeLayout(False)
        tcMain.ResumeLayout(False)
        tpFrequency.ResumeLayout(False)
        pnlRepeaterBatteryMonitor.ResumeLayout(False)
        tlpRepeaterBatteryMonitor.ResumeLayout(False)
        pnlMorseCode.ResumeLayout(False)

        pnlDMRConfig.ResumeLayout(False)
        tlpDMR_Settings.ResumeLayout(False)

        pnlRepeaterInfo.ResumeLayout(False)

        tpAutoAlignment.ResumeLayout(False)
        pnlTuneSel.ResumeLayout(False)
        flpAlignment.ResumeLayout(False)

        pnlFreqAlign.ResumeLayout(False)

        gbRXOffset.ResumeLayout(False)

        gbLowPwrTblPot.ResumeLayout(False)

        gbCtrim1.ResumeLayout(False)

        gbRxTrim1.ResumeLayout(False)

        gbTxTrim1.ResumeLayout(False)

        gbPower.ResumeLayout(False)
        pnlCD_Cal.ResumeLayout(False)

        gbCarriersSqCalib.ResumeLayout(False)
        gbCarriersSqCalib.PerformLayout()
        gbSetCarrierSq.ResumeLayout(False)
        gbSetCarrierSq.PerformLayout()
        pnlMisc.ResumeLayout(False)
        gbCDW_Lvl.ResumeLayout(False)

        pnlDevBalAlign.ResumeLayout(False)
        TableLayoutPanel1.ResumeLayout(False)
        gbCustomDEV.ResumeLayout(False)
        gbADEVL1.ResumeLayout(False)
        gbADEVH1.ResumeLayout(False)
        gbABALL1.ResumeLayout(False)
        gbCustomBal.ResumeLayout(False)
        gbABALH1.ResumeLayout(False)
        gbModemProtocol2.ResumeLayout(False)
        gbModemProtocol2.PerformLayout()


        tpRadioUsg.ResumeLayout(False)

        tlpEventData.ResumeLayout(False)

        tlpRUD.ResumeLayout(False)

        tpSummary.ResumeLayout(False)

        tlpSumRadioID.ResumeLayout(False)
        gbFactoryAlignments.ResumeLayout(False)

        tlpAlignment1.ResumeLayout(False)

        tpDebug.ResumeLayout(False)
        gbDOM.ResumeLayout(False)
        gbPowerIncrements.ResumeLayout(False)
        gbCarrierDetect.ResumeLayout(False)
        gbCarrierDetect.PerformLayout()
        gbAppFunctions.ResumeLayout(False)
        gbBootFunctions.ResumeLayout(False)
        gbSerialNumber.ResumeLayout(False)
        gbModelFreq.ResumeLayout(False)
        gbSubBand.ResumeLayout(False)
        gbfreq.ResumeLayout(False)
        gbAlignFreq.ResumeLayout(False)
        gbBandEdgefreq.ResumeLayout(False)
        pnlTerminal.ResumeLayout(False)
        ResumeLayout(False)

    End Sub

End Class
