Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cbCCmode = New System.Windows.Forms.CheckBox()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.divider = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.divider1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Quit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRepeater = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRead_Repeater = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmProgram_Repeater = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssRepeater = New System.Windows.Forms.ToolStripSeparator()
        Me.Terminal_Mode = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmUpgradeFirmware = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadDefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.lblComStatus = New System.Windows.Forms.Label()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.btnTransmit = New System.Windows.Forms.Button()
        Me.btnReceive = New System.Windows.Forms.Button()
        Me.rtbTerm = New System.Windows.Forms.RichTextBox()
        Me.FrameStatus = New System.Windows.Forms.GroupBox()
        Me.lblStatusBar = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.btnSaveAlignment = New System.Windows.Forms.Button()
        Me.btnReadRadio = New System.Windows.Forms.Button()
        Me.PageSetupDialog2 = New System.Windows.Forms.PageSetupDialog()
        Me.tlpButtonsMain = New System.Windows.Forms.TableLayoutPanel()
        Me.flpMain = New System.Windows.Forms.FlowLayoutPanel()
        Me.tcMain = New System.Windows.Forms.TabControl()
        Me.tpFrequency = New System.Windows.Forms.TabPage()
        Me.lblRepeaterBatteryMonitor = New System.Windows.Forms.Label()
        Me.pnlRepeaterBatteryMonitor = New System.Windows.Forms.Panel()
        Me.tlpRepeaterBatteryMonitor = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdRecordVoiceMsg = New System.Windows.Forms.Button()
        Me.lblDMR_DestID = New System.Windows.Forms.Label()
        Me.cmdPlayVoiceMsg = New System.Windows.Forms.Button()
        Me.lblDMR_CallType = New System.Windows.Forms.Label()
        Me.lblSUID = New System.Windows.Forms.Label()
        Me.rtbDMR_DestID = New System.Windows.Forms.RichTextBox()
        Me.cmbDMR_CallType = New System.Windows.Forms.ComboBox()
        Me.rtbGenUnitID = New System.Windows.Forms.RichTextBox()
        Me.lblColorCodeNote = New System.Windows.Forms.Label()
        Me.lblRecPlay = New System.Windows.Forms.Label()
        Me.chkVoiceMsgs = New System.Windows.Forms.CheckBox()
        Me.lblMorseCode = New System.Windows.Forms.Label()
        Me.pnlMorseCode = New System.Windows.Forms.Panel()
        Me.LblMorseCodeID = New System.Windows.Forms.Label()
        Me.btnSendMorseCode = New System.Windows.Forms.Button()
        Me.rtbIDTXInterval = New System.Windows.Forms.RichTextBox()
        Me.LblIDTXIntervalUnits = New System.Windows.Forms.Label()
        Me.LblIDTXInterval = New System.Windows.Forms.Label()
        Me.rtbMorseCodeID = New System.Windows.Forms.RichTextBox()
        Me.lblDMRConfig = New System.Windows.Forms.Label()
        Me.pnlDMRConfig = New System.Windows.Forms.Panel()
        Me.tlpDMR_Settings = New System.Windows.Forms.TableLayoutPanel()
        Me.rtbRxFreq = New System.Windows.Forms.RichTextBox()
        Me.LblRXUnits = New System.Windows.Forms.Label()
        Me.rtbTxFreq = New System.Windows.Forms.RichTextBox()
        Me.LblTXUnits = New System.Windows.Forms.Label()
        Me.LblTXTimeOutTimerUnits = New System.Windows.Forms.Label()
        Me.lbl_ColorCode = New System.Windows.Forms.Label()
        Me.cmb_ColorCode = New System.Windows.Forms.ComboBox()
        Me.LblTXTimeOutTimer = New System.Windows.Forms.Label()
        Me.rtbTXTimeOutTimer = New System.Windows.Forms.RichTextBox()
        Me.LblRptTXFreq = New System.Windows.Forms.Label()
        Me.LblRptRXFreq = New System.Windows.Forms.Label()
        Me.lblCallHangTime = New System.Windows.Forms.Label()
        Me.lblRepeaterHangTime = New System.Windows.Forms.Label()
        Me.rtbCallHangTime = New System.Windows.Forms.RichTextBox()
        Me.rtbRepeaterHangTime = New System.Windows.Forms.RichTextBox()
        Me.lblCallHangTimeUOM = New System.Windows.Forms.Label()
        Me.lblRepeaterHangTimeUOM = New System.Windows.Forms.Label()
        Me.lblRepeaterInfo = New System.Windows.Forms.Label()
        Me.pnlRepeaterInfo = New System.Windows.Forms.Panel()
        Me.lbllSerialNumber = New System.Windows.Forms.Label()
        Me.LblCustomerID = New System.Windows.Forms.Label()
        Me.rtbCustID = New System.Windows.Forms.RichTextBox()
        Me.tpAutoAlignment = New System.Windows.Forms.TabPage()
        Me.pnlTuneSel = New System.Windows.Forms.Panel()
        Me.btnCD_Cal = New System.Windows.Forms.Button()
        Me.btnFrequency = New System.Windows.Forms.Button()
        Me.btnDevBal = New System.Windows.Forms.Button()
        Me.btnMisc = New System.Windows.Forms.Button()
        Me.btnRepeaterMode = New System.Windows.Forms.Button()
        Me.btnRecallAux = New System.Windows.Forms.Button()
        Me.btnTuneHelp = New System.Windows.Forms.Button()
        Me.flpAlignment = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlFreqAlign = New System.Windows.Forms.Panel()
        Me.rbIF_Trim = New System.Windows.Forms.RadioButton()
        Me.lblFreqOnRepeater = New System.Windows.Forms.Label()
        Me.lblFreqOnAlignmemt = New System.Windows.Forms.Label()
        Me.rbCentrFreq = New System.Windows.Forms.RadioButton()
        Me.gbRXOffset = New System.Windows.Forms.GroupBox()
        Me.hsIFtrim = New System.Windows.Forms.HScrollBar()
        Me.rtbIF_trim = New System.Windows.Forms.RichTextBox()
        Me.rbLowPower = New System.Windows.Forms.RadioButton()
        Me.gbLowPwrTblPot = New System.Windows.Forms.GroupBox()
        Me.rtbLowPwrTblPot = New System.Windows.Forms.RichTextBox()
        Me.hsLowPwrTblPot = New System.Windows.Forms.HScrollBar()
        Me.rbczero1 = New System.Windows.Forms.RadioButton()
        Me.rbHighPower = New System.Windows.Forms.RadioButton()
        Me.rbCplus1 = New System.Windows.Forms.RadioButton()
        Me.rbCminus1 = New System.Windows.Forms.RadioButton()
        Me.gbCtrim1 = New System.Windows.Forms.GroupBox()
        Me.gbRxTrim1 = New System.Windows.Forms.GroupBox()
        Me.hsRXFreq1 = New System.Windows.Forms.HScrollBar()
        Me.rtbRXFreqTrim = New System.Windows.Forms.RichTextBox()
        Me.gbTxTrim1 = New System.Windows.Forms.GroupBox()
        Me.hsTXFreq1 = New System.Windows.Forms.HScrollBar()
        Me.rtbTXFreqTrim = New System.Windows.Forms.RichTextBox()
        Me.gbPower = New System.Windows.Forms.GroupBox()
        Me.rtbPwrTblPot = New System.Windows.Forms.RichTextBox()
        Me.hsPwrTblPot = New System.Windows.Forms.HScrollBar()
        Me.pnlCD_Cal = New System.Windows.Forms.Panel()
        Me.gbCarriersSqCalib = New System.Windows.Forms.GroupBox()
        Me.btCD_CAL_HI = New System.Windows.Forms.Button()
        Me.btCD_CAL_LOW = New System.Windows.Forms.Button()
        Me.lblCD_CAL_HI = New System.Windows.Forms.Label()
        Me.lblCD_CAL_LOW = New System.Windows.Forms.Label()
        Me.gbSetCarrierSq = New System.Windows.Forms.GroupBox()
        Me.lblSQon = New System.Windows.Forms.Label()
        Me.lblSQoff = New System.Windows.Forms.Label()
        Me.rtbSQon = New System.Windows.Forms.RichTextBox()
        Me.rtbSQoff = New System.Windows.Forms.RichTextBox()
        Me.pnlMisc = New System.Windows.Forms.Panel()
        Me.gbCDW_Lvl = New System.Windows.Forms.GroupBox()
        Me.rtbMorseCodeTrim = New System.Windows.Forms.RichTextBox()
        Me.btnSettingCWIDAmplitude1 = New System.Windows.Forms.Button()
        Me.hsMorseCodeTrim = New System.Windows.Forms.HScrollBar()
        Me.rbCWID_Lvl = New System.Windows.Forms.RadioButton()
        Me.pnlDevBalAlign = New System.Windows.Forms.Panel()
        Me.lblModOnAlignmemt = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.rbCustomDev = New System.Windows.Forms.RadioButton()
        Me.lblModOnRepeater = New System.Windows.Forms.Label()
        Me.gbCustomDEV = New System.Windows.Forms.GroupBox()
        Me.hsCustDev = New System.Windows.Forms.HScrollBar()
        Me.rtbDev = New System.Windows.Forms.RichTextBox()
        Me.gbADEVL1 = New System.Windows.Forms.GroupBox()
        Me.hsADEVL1 = New System.Windows.Forms.HScrollBar()
        Me.rtbADEVL1 = New System.Windows.Forms.RichTextBox()
        Me.gbADEVH1 = New System.Windows.Forms.GroupBox()
        Me.hsADEVH1 = New System.Windows.Forms.HScrollBar()
        Me.rtbADEVH1 = New System.Windows.Forms.RichTextBox()
        Me.gbABALL1 = New System.Windows.Forms.GroupBox()
        Me.hsABALL1 = New System.Windows.Forms.HScrollBar()
        Me.rtbABALL1 = New System.Windows.Forms.RichTextBox()
        Me.gbCustomBal = New System.Windows.Forms.GroupBox()
        Me.hsCustBal = New System.Windows.Forms.HScrollBar()
        Me.rtbMODBAL = New System.Windows.Forms.RichTextBox()
        Me.rbCustomBal = New System.Windows.Forms.RadioButton()
        Me.rbAutoDevU1 = New System.Windows.Forms.RadioButton()
        Me.gbABALH1 = New System.Windows.Forms.GroupBox()
        Me.rtbABALH = New System.Windows.Forms.RichTextBox()
        Me.hsABALH = New System.Windows.Forms.HScrollBar()
        Me.rbAutoDevL1 = New System.Windows.Forms.RadioButton()
        Me.rbAutoBalU1 = New System.Windows.Forms.RadioButton()
        Me.rbAutoBalL1 = New System.Windows.Forms.RadioButton()
        Me.lblRXFreqTrim = New System.Windows.Forms.Label()
        Me.lblTXFrequency = New System.Windows.Forms.Label()
        Me.gbModemProtocol2 = New System.Windows.Forms.GroupBox()
        Me.rbNXDN_Prot = New System.Windows.Forms.RadioButton()
        Me.rbSINE_GEN = New System.Windows.Forms.RadioButton()
        Me.rbDMR1031HzMode = New System.Windows.Forms.RadioButton()
        Me.rbDMR = New System.Windows.Forms.RadioButton()
        Me.rb300HzModSetup = New System.Windows.Forms.RadioButton()
        Me.rbTXCarrierMode = New System.Windows.Forms.RadioButton()
        Me.rbAnalogProt = New System.Windows.Forms.RadioButton()
        Me.rbStrProt = New System.Windows.Forms.RadioButton()
        Me.btnAlignmentMode = New System.Windows.Forms.Button()
        Me.tpRadioUsg = New System.Windows.Forms.TabPage()
        Me.lblEventData = New System.Windows.Forms.Label()
        Me.btnClearEvent = New System.Windows.Forms.Button()
        Me.tlpEventData = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTempoff1 = New System.Windows.Forms.Label()
        Me.lblTempon1 = New System.Windows.Forms.Label()
        Me.lblTempoff2 = New System.Windows.Forms.Label()
        Me.lblTempoff3 = New System.Windows.Forms.Label()
        Me.lblTempon3 = New System.Windows.Forms.Label()
        Me.lblTempon2 = New System.Windows.Forms.Label()
        Me.lblTempon4 = New System.Windows.Forms.Label()
        Me.lblTempon5 = New System.Windows.Forms.Label()
        Me.lblTempon6 = New System.Windows.Forms.Label()
        Me.lblTempoff4 = New System.Windows.Forms.Label()
        Me.lblTempoff5 = New System.Windows.Forms.Label()
        Me.lblTempoff6 = New System.Windows.Forms.Label()
        Me.lblTempoff = New System.Windows.Forms.Label()
        Me.lblTxon1 = New System.Windows.Forms.Label()
        Me.lblTxon2 = New System.Windows.Forms.Label()
        Me.lblTxon3 = New System.Windows.Forms.Label()
        Me.lblTxon4 = New System.Windows.Forms.Label()
        Me.lblTxon5 = New System.Windows.Forms.Label()
        Me.lblTxon = New System.Windows.Forms.Label()
        Me.lblTxoff = New System.Windows.Forms.Label()
        Me.lblPercent = New System.Windows.Forms.Label()
        Me.lblTxoff1 = New System.Windows.Forms.Label()
        Me.lblPercent1 = New System.Windows.Forms.Label()
        Me.lblTxoff2 = New System.Windows.Forms.Label()
        Me.lblTxoff3 = New System.Windows.Forms.Label()
        Me.lblPercent2 = New System.Windows.Forms.Label()
        Me.lblPercent3 = New System.Windows.Forms.Label()
        Me.lblPercent4 = New System.Windows.Forms.Label()
        Me.lblTxoff4 = New System.Windows.Forms.Label()
        Me.lblTxoff5 = New System.Windows.Forms.Label()
        Me.lblPercent5 = New System.Windows.Forms.Label()
        Me.lblPercent6 = New System.Windows.Forms.Label()
        Me.lblTxoff6 = New System.Windows.Forms.Label()
        Me.lblTxon6 = New System.Windows.Forms.Label()
        Me.lblTempon = New System.Windows.Forms.Label()
        Me.cmdResetUsg = New System.Windows.Forms.Button()
        Me.btnRadioUsage = New System.Windows.Forms.Button()
        Me.tlpRUD = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDateRead = New System.Windows.Forms.Label()
        Me.lblDateRead2 = New System.Windows.Forms.Label()
        Me.lblRadioOnTime2 = New System.Windows.Forms.Label()
        Me.lblTotal_TX_Time2 = New System.Windows.Forms.Label()
        Me.lblNumofPTTs2 = New System.Windows.Forms.Label()
        Me.lblTOT_Act2 = New System.Windows.Forms.Label()
        Me.lblRadioOnTime = New System.Windows.Forms.Label()
        Me.lblRXSynthOOL2 = New System.Windows.Forms.Label()
        Me.lblTXSynthOOL2 = New System.Windows.Forms.Label()
        Me.lblTimesTurnOn2 = New System.Windows.Forms.Label()
        Me.lblTimesTurnOff2 = New System.Windows.Forms.Label()
        Me.lblTotal_TX_Time = New System.Windows.Forms.Label()
        Me.lblNumofPTTs = New System.Windows.Forms.Label()
        Me.lblTOT_Act = New System.Windows.Forms.Label()
        Me.lblRXSynthOOL = New System.Windows.Forms.Label()
        Me.lblTXSynthOOL = New System.Windows.Forms.Label()
        Me.lblTimesTurnOn = New System.Windows.Forms.Label()
        Me.lbl_WDT_count = New System.Windows.Forms.Label()
        Me.tpSummary = New System.Windows.Forms.TabPage()
        Me.tlpSumRadioID = New System.Windows.Forms.TableLayoutPanel()
        Me.lblICID = New System.Windows.Forms.Label()
        Me.lblSUM_SerialNumber = New System.Windows.Forms.Label()
        Me.lblSUM_FCCID = New System.Windows.Forms.Label()
        Me.lblSUM_DOM = New System.Windows.Forms.Label()
        Me.lblSUM_FirmwareVersion = New System.Windows.Forms.Label()
        Me.lblSUM_Model = New System.Windows.Forms.Label()
        Me.lblDOM1 = New System.Windows.Forms.Label()
        Me.lblSN = New System.Windows.Forms.Label()
        Me.lblDateLastProg1 = New System.Windows.Forms.Label()
        Me.lblICID1 = New System.Windows.Forms.Label()
        Me.lblFCCID1 = New System.Windows.Forms.Label()
        Me.lblFirmware1 = New System.Windows.Forms.Label()
        Me.lblModel3 = New System.Windows.Forms.Label()
        Me.lblSUM_DateLastProgrammed = New System.Windows.Forms.Label()
        Me.gbFactoryAlignments = New System.Windows.Forms.GroupBox()
        Me.tlpAlignment1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFloCntl2 = New System.Windows.Forms.Label()
        Me.lblSUM_IFtrim = New System.Windows.Forms.Label()
        Me.lblSUM_IFtrim2 = New System.Windows.Forms.Label()
        Me.lblSUM_TxCminus = New System.Windows.Forms.Label()
        Me.lblSUM_TXTrim = New System.Windows.Forms.Label()
        Me.lblGreenLed2 = New System.Windows.Forms.Label()
        Me.lblPTT_Pol2 = New System.Windows.Forms.Label()
        Me.lblSUM_TxCplus = New System.Windows.Forms.Label()
        Me.lblCplus = New System.Windows.Forms.Label()
        Me.lblSUM_RxCplus = New System.Windows.Forms.Label()
        Me.lblUart2 = New System.Windows.Forms.Label()
        Me.lblSUM_RxCminus = New System.Windows.Forms.Label()
        Me.lblSUM_Rxtrim = New System.Windows.Forms.Label()
        Me.lblTXtrim = New System.Windows.Forms.Label()
        Me.lblSumCustomDev1 = New System.Windows.Forms.Label()
        Me.lblSumCustomDev = New System.Windows.Forms.Label()
        Me.lblSumCustomBal = New System.Windows.Forms.Label()
        Me.lblSumCustomBal1 = New System.Windows.Forms.Label()
        Me.lblSUM_Autodevlow2 = New System.Windows.Forms.Label()
        Me.lblSUM_AutoBalLow2 = New System.Windows.Forms.Label()
        Me.lblSUM_AutoDevHigh2 = New System.Windows.Forms.Label()
        Me.lblSUM_AutoBalHigh2 = New System.Windows.Forms.Label()
        Me.lblSUM_Autodevlow = New System.Windows.Forms.Label()
        Me.lblSUM_AutoBalLow = New System.Windows.Forms.Label()
        Me.lblSUM_AutoDevHigh = New System.Windows.Forms.Label()
        Me.lblSUM_AutoBalHigh = New System.Windows.Forms.Label()
        Me.lblSUM_LowTxPower1 = New System.Windows.Forms.Label()
        Me.lblSUM_LowTxPower = New System.Windows.Forms.Label()
        Me.lblSUM_TxPower1 = New System.Windows.Forms.Label()
        Me.lblSUM_TxPower = New System.Windows.Forms.Label()
        Me.tpDebug = New System.Windows.Forms.TabPage()
        Me.btnRecallFactotySettings = New System.Windows.Forms.Button()
        Me.btnSave2Aux = New System.Windows.Forms.Button()
        Me.btnProgAT25 = New System.Windows.Forms.Button()
        Me.gbDOM = New System.Windows.Forms.GroupBox()
        Me.btnProgDateOfMan = New System.Windows.Forms.Button()
        Me.rtbWeek = New System.Windows.Forms.RichTextBox()
        Me.lblWeek = New System.Windows.Forms.Label()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.rtbYear = New System.Windows.Forms.RichTextBox()
        Me.gbPowerIncrements = New System.Windows.Forms.GroupBox()
        Me.rtbPowerLevelInc = New System.Windows.Forms.RichTextBox()
        Me.lblPowerIncrements = New System.Windows.Forms.Label()
        Me.gbCarrierDetect = New System.Windows.Forms.GroupBox()
        Me.lblRxCDoff = New System.Windows.Forms.Label()
        Me.lblRxCDon = New System.Windows.Forms.Label()
        Me.lblLowCal = New System.Windows.Forms.Label()
        Me.lblHiCal = New System.Windows.Forms.Label()
        Me.rtbRxCDoff = New System.Windows.Forms.RichTextBox()
        Me.rtbRxCDon = New System.Windows.Forms.RichTextBox()
        Me.gbAppFunctions = New System.Windows.Forms.GroupBox()
        Me.btnLoadDefaults = New System.Windows.Forms.Button()
        Me.FlashFirmware_boot = New System.Windows.Forms.Button()
        Me.PingApp = New System.Windows.Forms.Button()
        Me.GotoBoot_app = New System.Windows.Forms.Button()
        Me.gbBootFunctions = New System.Windows.Forms.GroupBox()
        Me.btnJumpToBoot_boot = New System.Windows.Forms.Button()
        Me.btnReset_boot = New System.Windows.Forms.Button()
        Me.btnJumpToApp_boot = New System.Windows.Forms.Button()
        Me.btPingBoot_boot = New System.Windows.Forms.Button()
        Me.EraseSector_boot = New System.Windows.Forms.Button()
        Me.CheckCRC32_boot = New System.Windows.Forms.Button()
        Me.gbSerialNumber = New System.Windows.Forms.GroupBox()
        Me.rtbSerNumb = New System.Windows.Forms.RichTextBox()
        Me.cmdProgSerNumb = New System.Windows.Forms.Button()
        Me.gbModelFreq = New System.Windows.Forms.GroupBox()
        Me.gbSubBand = New System.Windows.Forms.GroupBox()
        Me.rtbSubBand = New System.Windows.Forms.RichTextBox()
        Me.lbl_SubBand = New System.Windows.Forms.Label()
        Me.rbSBOther = New System.Windows.Forms.RadioButton()
        Me.rbSB_0 = New System.Windows.Forms.RadioButton()
        Me.rbSB_M = New System.Windows.Forms.RadioButton()
        Me.rbSB_G = New System.Windows.Forms.RadioButton()
        Me.rbSB_B = New System.Windows.Forms.RadioButton()
        Me.rbSB_A = New System.Windows.Forms.RadioButton()
        Me.gbfreq = New System.Windows.Forms.GroupBox()
        Me.gbAlignFreq = New System.Windows.Forms.GroupBox()
        Me.lblAFreqHigh = New System.Windows.Forms.Label()
        Me.lblAFreqLow = New System.Windows.Forms.Label()
        Me.rtbAFreqHigh = New System.Windows.Forms.RichTextBox()
        Me.rtbAFreqLow = New System.Windows.Forms.RichTextBox()
        Me.gbBandEdgefreq = New System.Windows.Forms.GroupBox()
        Me.lblFREQHILIM = New System.Windows.Forms.Label()
        Me.lblFREQLOWLIM = New System.Windows.Forms.Label()
        Me.rtbFREQLOWLIM = New System.Windows.Forms.RichTextBox()
        Me.rtbFREQHILIM = New System.Windows.Forms.RichTextBox()
        Me.pnlTerminal = New System.Windows.Forms.Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MainMenu1.SuspendLayout()
        Me.FrameStatus.SuspendLayout()
        Me.tlpButtonsMain.SuspendLayout()
        Me.flpMain.SuspendLayout()
        Me.tcMain.SuspendLayout()
        Me.tpFrequency.SuspendLayout()
        Me.pnlRepeaterBatteryMonitor.SuspendLayout()
        Me.tlpRepeaterBatteryMonitor.SuspendLayout()
        Me.pnlMorseCode.SuspendLayout()
        Me.pnlDMRConfig.SuspendLayout()
        Me.tlpDMR_Settings.SuspendLayout()
        Me.pnlRepeaterInfo.SuspendLayout()
        Me.tpAutoAlignment.SuspendLayout()
        Me.pnlTuneSel.SuspendLayout()
        Me.flpAlignment.SuspendLayout()
        Me.pnlFreqAlign.SuspendLayout()
        Me.gbRXOffset.SuspendLayout()
        Me.gbLowPwrTblPot.SuspendLayout()
        Me.gbCtrim1.SuspendLayout()
        Me.gbRxTrim1.SuspendLayout()
        Me.gbTxTrim1.SuspendLayout()
        Me.gbPower.SuspendLayout()
        Me.pnlCD_Cal.SuspendLayout()
        Me.gbCarriersSqCalib.SuspendLayout()
        Me.gbSetCarrierSq.SuspendLayout()
        Me.pnlMisc.SuspendLayout()
        Me.gbCDW_Lvl.SuspendLayout()
        Me.pnlDevBalAlign.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbCustomDEV.SuspendLayout()
        Me.gbADEVL1.SuspendLayout()
        Me.gbADEVH1.SuspendLayout()
        Me.gbABALL1.SuspendLayout()
        Me.gbCustomBal.SuspendLayout()
        Me.gbABALH1.SuspendLayout()
        Me.gbModemProtocol2.SuspendLayout()
        Me.tpRadioUsg.SuspendLayout()
        Me.tlpEventData.SuspendLayout()
        Me.tlpRUD.SuspendLayout()
        Me.tpSummary.SuspendLayout()
        Me.tlpSumRadioID.SuspendLayout()
        Me.gbFactoryAlignments.SuspendLayout()
        Me.tlpAlignment1.SuspendLayout()
        Me.tpDebug.SuspendLayout()
        Me.gbDOM.SuspendLayout()
        Me.gbPowerIncrements.SuspendLayout()
        Me.gbCarrierDetect.SuspendLayout()
        Me.gbAppFunctions.SuspendLayout()
        Me.gbBootFunctions.SuspendLayout()
        Me.gbSerialNumber.SuspendLayout()
        Me.gbModelFreq.SuspendLayout()
        Me.gbSubBand.SuspendLayout()
        Me.gbfreq.SuspendLayout()
        Me.gbAlignFreq.SuspendLayout()
        Me.gbBandEdgefreq.SuspendLayout()
        Me.pnlTerminal.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'cbCCmode
        '
        Me.cbCCmode.Location = New System.Drawing.Point(439, 103)
        Me.cbCCmode.Name = "cbCCmode"
        Me.cbCCmode.Size = New System.Drawing.Size(184, 19)
        Me.cbCCmode.TabIndex = 145
        Me.cbCCmode.Text = "Carbon Copy File && Repeater"
        Me.ToolTip1.SetToolTip(Me.cbCCmode, "Entire memory saved/recalled to file/repeater")
        Me.cbCCmode.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.AutoSize = False
        Me.MainMenu1.BackColor = System.Drawing.SystemColors.Control
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuRepeater, Me.mnuHelp, Me.ToolStripMenuItem1, Me.LoadDefaultsToolStripMenuItem})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(770, 24)
        Me.MainMenu1.TabIndex = 61
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpenFile, Me.tsmSaveFile, Me.divider, Me.tsmPageSetup, Me.tsmPrintPreview, Me.tsmPrint, Me.divider1, Me.Quit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'tsmOpenFile
        '
        Me.tsmOpenFile.Name = "tsmOpenFile"
        Me.tsmOpenFile.Size = New System.Drawing.Size(143, 22)
        Me.tsmOpenFile.Text = "&Open File"
        '
        'tsmSaveFile
        '
        Me.tsmSaveFile.Enabled = False
        Me.tsmSaveFile.Name = "tsmSaveFile"
        Me.tsmSaveFile.Size = New System.Drawing.Size(143, 22)
        Me.tsmSaveFile.Text = "&Save File"
        '
        'divider
        '
        Me.divider.Name = "divider"
        Me.divider.Size = New System.Drawing.Size(140, 6)
        '
        'tsmPageSetup
        '
        Me.tsmPageSetup.Enabled = False
        Me.tsmPageSetup.Name = "tsmPageSetup"
        Me.tsmPageSetup.Size = New System.Drawing.Size(143, 22)
        Me.tsmPageSetup.Text = "P&age Setup"
        Me.tsmPageSetup.Visible = False
        '
        'tsmPrintPreview
        '
        Me.tsmPrintPreview.Enabled = False
        Me.tsmPrintPreview.Name = "tsmPrintPreview"
        Me.tsmPrintPreview.Size = New System.Drawing.Size(143, 22)
        Me.tsmPrintPreview.Text = "Pr&int Preview"
        '
        'tsmPrint
        '
        Me.tsmPrint.Enabled = False
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.Size = New System.Drawing.Size(143, 22)
        Me.tsmPrint.Text = "&Print"
        '
        'divider1
        '
        Me.divider1.Name = "divider1"
        Me.divider1.Size = New System.Drawing.Size(140, 6)
        '
        'Quit
        '
        Me.Quit.Name = "Quit"
        Me.Quit.Size = New System.Drawing.Size(143, 22)
        Me.Quit.Text = "&Quit"
        '
        'mnuRepeater
        '
        Me.mnuRepeater.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRead_Repeater, Me.tsmProgram_Repeater, Me.tssRepeater, Me.Terminal_Mode, Me.tsmUpgradeFirmware})
        Me.mnuRepeater.Name = "mnuRepeater"
        Me.mnuRepeater.Size = New System.Drawing.Size(65, 20)
        Me.mnuRepeater.Text = "&Repeater"
        '
        'tsmRead_Repeater
        '
        Me.tsmRead_Repeater.Name = "tsmRead_Repeater"
        Me.tsmRead_Repeater.Size = New System.Drawing.Size(171, 22)
        Me.tsmRead_Repeater.Text = "&Read Repeater"
        '
        'tsmProgram_Repeater
        '
        Me.tsmProgram_Repeater.Enabled = False
        Me.tsmProgram_Repeater.Name = "tsmProgram_Repeater"
        Me.tsmProgram_Repeater.Size = New System.Drawing.Size(171, 22)
        Me.tsmProgram_Repeater.Text = "&Program Repeater"
        '
        'tssRepeater
        '
        Me.tssRepeater.Name = "tssRepeater"
        Me.tssRepeater.Size = New System.Drawing.Size(168, 6)
        '
        'Terminal_Mode
        '
        Me.Terminal_Mode.Name = "Terminal_Mode"
        Me.Terminal_Mode.Size = New System.Drawing.Size(171, 22)
        Me.Terminal_Mode.Text = "&Terminal Mode"
        '
        'tsmUpgradeFirmware
        '
        Me.tsmUpgradeFirmware.Enabled = False
        Me.tsmUpgradeFirmware.Name = "tsmUpgradeFirmware"
        Me.tsmUpgradeFirmware.Size = New System.Drawing.Size(171, 22)
        Me.tsmUpgradeFirmware.Text = "&Upgrade Firmware"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.AutoSize = False
        Me.ToolStripMenuItem1.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(39, 20)
        Me.ToolStripMenuItem1.Text = "____"
        '
        'LoadDefaultsToolStripMenuItem
        '
        Me.LoadDefaultsToolStripMenuItem.Name = "LoadDefaultsToolStripMenuItem"
        Me.LoadDefaultsToolStripMenuItem.Size = New System.Drawing.Size(88, 20)
        Me.LoadDefaultsToolStripMenuItem.Text = "load Defaults"
        '
        'lblComStatus
        '
        Me.lblComStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblComStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblComStatus.ForeColor = System.Drawing.Color.Red
        Me.lblComStatus.Location = New System.Drawing.Point(310, 5)
        Me.lblComStatus.Name = "lblComStatus"
        Me.lblComStatus.Size = New System.Drawing.Size(92, 19)
        Me.lblComStatus.TabIndex = 0
        Me.lblComStatus.Text = "Dis-Connected"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'btnTransmit
        '
        Me.btnTransmit.BackColor = System.Drawing.SystemColors.Control
        Me.btnTransmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTransmit.Location = New System.Drawing.Point(3, 3)
        Me.btnTransmit.Name = "btnTransmit"
        Me.btnTransmit.Size = New System.Drawing.Size(72, 23)
        Me.btnTransmit.TabIndex = 1
        Me.btnTransmit.Text = "Transmit"
        Me.btnTransmit.UseVisualStyleBackColor = False
        '
        'btnReceive
        '
        Me.btnReceive.BackColor = System.Drawing.SystemColors.Control
        Me.btnReceive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReceive.Location = New System.Drawing.Point(81, 3)
        Me.btnReceive.Name = "btnReceive"
        Me.btnReceive.Size = New System.Drawing.Size(72, 23)
        Me.btnReceive.TabIndex = 2
        Me.btnReceive.Text = "Receive"
        Me.btnReceive.UseVisualStyleBackColor = False
        '
        'rtbTerm
        '
        Me.rtbTerm.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbTerm.HideSelection = False
        Me.rtbTerm.Location = New System.Drawing.Point(3, 3)
        Me.rtbTerm.Name = "rtbTerm"
        Me.rtbTerm.Size = New System.Drawing.Size(751, 453)
        Me.rtbTerm.TabIndex = 66
        Me.rtbTerm.Text = ""
        '
        'FrameStatus
        '
        Me.FrameStatus.BackColor = System.Drawing.SystemColors.Control
        Me.FrameStatus.Controls.Add(Me.lblStatusBar)
        Me.FrameStatus.Controls.Add(Me.ProgressBar)
        Me.FrameStatus.Controls.Add(Me.LabelStatus)
        Me.FrameStatus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameStatus.Location = New System.Drawing.Point(3, 970)
        Me.FrameStatus.Name = "FrameStatus"
        Me.FrameStatus.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameStatus.Size = New System.Drawing.Size(754, 474)
        Me.FrameStatus.TabIndex = 66
        Me.FrameStatus.TabStop = False
        Me.FrameStatus.Visible = False
        '
        'lblStatusBar
        '
        Me.lblStatusBar.Location = New System.Drawing.Point(15, 427)
        Me.lblStatusBar.Name = "lblStatusBar"
        Me.lblStatusBar.Size = New System.Drawing.Size(38, 14)
        Me.lblStatusBar.TabIndex = 66
        Me.lblStatusBar.Text = "Status"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(357, 427)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(358, 24)
        Me.ProgressBar.TabIndex = 65
        '
        'LabelStatus
        '
        Me.LabelStatus.BackColor = System.Drawing.SystemColors.Control
        Me.LabelStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelStatus.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelStatus.Location = New System.Drawing.Point(256, 406)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelStatus.Size = New System.Drawing.Size(174, 25)
        Me.LabelStatus.TabIndex = 43
        Me.LabelStatus.Text = "Programming Repeater"
        '
        'btnSaveAlignment
        '
        Me.btnSaveAlignment.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveAlignment.Enabled = False
        Me.btnSaveAlignment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveAlignment.Location = New System.Drawing.Point(159, 3)
        Me.btnSaveAlignment.Name = "btnSaveAlignment"
        Me.btnSaveAlignment.Size = New System.Drawing.Size(105, 23)
        Me.btnSaveAlignment.TabIndex = 3
        Me.btnSaveAlignment.Text = "Program Repeater"
        Me.btnSaveAlignment.UseVisualStyleBackColor = False
        '
        'btnReadRadio
        '
        Me.btnReadRadio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReadRadio.Location = New System.Drawing.Point(270, 3)
        Me.btnReadRadio.Name = "btnReadRadio"
        Me.btnReadRadio.Size = New System.Drawing.Size(92, 23)
        Me.btnReadRadio.TabIndex = 4
        Me.btnReadRadio.Text = "Read Repeater"
        Me.btnReadRadio.UseVisualStyleBackColor = True
        '
        'tlpButtonsMain
        '
        Me.tlpButtonsMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpButtonsMain.ColumnCount = 4
        Me.tlpButtonsMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpButtonsMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpButtonsMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpButtonsMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpButtonsMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpButtonsMain.Controls.Add(Me.btnTransmit, 0, 0)
        Me.tlpButtonsMain.Controls.Add(Me.btnReadRadio, 3, 0)
        Me.tlpButtonsMain.Controls.Add(Me.btnSaveAlignment, 2, 0)
        Me.tlpButtonsMain.Controls.Add(Me.btnReceive, 1, 0)
        Me.tlpButtonsMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlpButtonsMain.Location = New System.Drawing.Point(405, 0)
        Me.tlpButtonsMain.Name = "tlpButtonsMain"
        Me.tlpButtonsMain.RowCount = 1
        Me.tlpButtonsMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpButtonsMain.Size = New System.Drawing.Size(366, 29)
        Me.tlpButtonsMain.TabIndex = 0
        '
        'flpMain
        '
        Me.flpMain.Controls.Add(Me.tcMain)
        Me.flpMain.Controls.Add(Me.pnlTerminal)
        Me.flpMain.Controls.Add(Me.FrameStatus)
        Me.flpMain.Location = New System.Drawing.Point(2, 31)
        Me.flpMain.Name = "flpMain"
        Me.flpMain.Size = New System.Drawing.Size(768, 484)
        Me.flpMain.TabIndex = 1
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpFrequency)
        Me.tcMain.Controls.Add(Me.tpAutoAlignment)
        Me.tcMain.Controls.Add(Me.tpRadioUsg)
        Me.tcMain.Controls.Add(Me.tpSummary)
        Me.tcMain.Controls.Add(Me.tpDebug)
        Me.tcMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.tcMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcMain.Location = New System.Drawing.Point(3, 3)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(762, 474)
        Me.tcMain.TabIndex = 0
        Me.tcMain.Visible = False
        '
        'tpFrequency
        '
        Me.tpFrequency.BackColor = System.Drawing.SystemColors.Control
        Me.tpFrequency.Controls.Add(Me.lblRepeaterBatteryMonitor)
        Me.tpFrequency.Controls.Add(Me.pnlRepeaterBatteryMonitor)
        Me.tpFrequency.Controls.Add(Me.lblMorseCode)
        Me.tpFrequency.Controls.Add(Me.pnlMorseCode)
        Me.tpFrequency.Controls.Add(Me.lblDMRConfig)
        Me.tpFrequency.Controls.Add(Me.pnlDMRConfig)
        Me.tpFrequency.Controls.Add(Me.lblRepeaterInfo)
        Me.tpFrequency.Controls.Add(Me.pnlRepeaterInfo)
        Me.tpFrequency.Location = New System.Drawing.Point(4, 24)
        Me.tpFrequency.Name = "tpFrequency"
        Me.tpFrequency.Padding = New System.Windows.Forms.Padding(3)
        Me.tpFrequency.Size = New System.Drawing.Size(754, 446)
        Me.tpFrequency.TabIndex = 10
        Me.tpFrequency.Text = "Main"
        '
        'lblRepeaterBatteryMonitor
        '
        Me.lblRepeaterBatteryMonitor.Location = New System.Drawing.Point(411, 98)
        Me.lblRepeaterBatteryMonitor.Name = "lblRepeaterBatteryMonitor"
        Me.lblRepeaterBatteryMonitor.Size = New System.Drawing.Size(201, 15)
        Me.lblRepeaterBatteryMonitor.TabIndex = 133
        Me.lblRepeaterBatteryMonitor.Text = "Repeater DC Power Supply Monitor"
        '
        'pnlRepeaterBatteryMonitor
        '
        Me.pnlRepeaterBatteryMonitor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRepeaterBatteryMonitor.Controls.Add(Me.tlpRepeaterBatteryMonitor)
        Me.pnlRepeaterBatteryMonitor.Controls.Add(Me.chkVoiceMsgs)
        Me.pnlRepeaterBatteryMonitor.Location = New System.Drawing.Point(390, 107)
        Me.pnlRepeaterBatteryMonitor.Name = "pnlRepeaterBatteryMonitor"
        Me.pnlRepeaterBatteryMonitor.Size = New System.Drawing.Size(357, 200)
        Me.pnlRepeaterBatteryMonitor.TabIndex = 132
        '
        'tlpRepeaterBatteryMonitor
        '
        Me.tlpRepeaterBatteryMonitor.ColumnCount = 3
        Me.tlpRepeaterBatteryMonitor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRepeaterBatteryMonitor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 66.0!))
        Me.tlpRepeaterBatteryMonitor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.tlpRepeaterBatteryMonitor.Controls.Add(Me.cmdRecordVoiceMsg, 2, 4)
        Me.tlpRepeaterBatteryMonitor.Controls.Add(Me.lblDMR_DestID, 0, 0)
        Me.tlpRepeaterBatteryMonitor.Controls.Add(Me.cmdPlayVoiceMsg, 1, 4)
        Me.tlpRepeaterBatteryMonitor.Controls.Add(Me.lblDMR_CallType, 0, 1)
        Me.tlpRepeaterBatteryMonitor.Controls.Add(Me.lblSUID, 0, 2)
        Me.tlpRepeaterBatteryMonitor.Controls.Add(Me.rtbDMR_DestID, 1, 0)
        Me.tlpRepeaterBatteryMonitor.Controls.Add(Me.cmbDMR_CallType, 1, 1)
        Me.tlpRepeaterBatteryMonitor.Controls.Add(Me.rtbGenUnitID, 1, 2)
        Me.tlpRepeaterBatteryMonitor.Controls.Add(Me.lblColorCodeNote, 0, 3)
        Me.tlpRepeaterBatteryMonitor.Controls.Add(Me.lblRecPlay, 0, 4)
        Me.tlpRepeaterBatteryMonitor.Location = New System.Drawing.Point(3, 35)
        Me.tlpRepeaterBatteryMonitor.Name = "tlpRepeaterBatteryMonitor"
        Me.tlpRepeaterBatteryMonitor.RowCount = 5
        Me.tlpRepeaterBatteryMonitor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpRepeaterBatteryMonitor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpRepeaterBatteryMonitor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpRepeaterBatteryMonitor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpRepeaterBatteryMonitor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpRepeaterBatteryMonitor.Size = New System.Drawing.Size(349, 160)
        Me.tlpRepeaterBatteryMonitor.TabIndex = 0
        '
        'cmdRecordVoiceMsg
        '
        Me.cmdRecordVoiceMsg.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdRecordVoiceMsg.Location = New System.Drawing.Point(287, 131)
        Me.cmdRecordVoiceMsg.Name = "cmdRecordVoiceMsg"
        Me.cmdRecordVoiceMsg.Size = New System.Drawing.Size(59, 25)
        Me.cmdRecordVoiceMsg.TabIndex = 135
        Me.cmdRecordVoiceMsg.Text = "Record"
        Me.cmdRecordVoiceMsg.UseVisualStyleBackColor = True
        '
        'lblDMR_DestID
        '
        Me.lblDMR_DestID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDMR_DestID.Location = New System.Drawing.Point(3, 8)
        Me.lblDMR_DestID.Name = "lblDMR_DestID"
        Me.lblDMR_DestID.Size = New System.Drawing.Size(209, 15)
        Me.lblDMR_DestID.TabIndex = 128
        Me.lblDMR_DestID.Text = "Destination ID (Private/Group/All Call)"
        '
        'cmdPlayVoiceMsg
        '
        Me.cmdPlayVoiceMsg.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmdPlayVoiceMsg.Location = New System.Drawing.Point(221, 131)
        Me.cmdPlayVoiceMsg.Name = "cmdPlayVoiceMsg"
        Me.cmdPlayVoiceMsg.Size = New System.Drawing.Size(59, 25)
        Me.cmdPlayVoiceMsg.TabIndex = 134
        Me.cmdPlayVoiceMsg.Text = "Play"
        Me.cmdPlayVoiceMsg.UseVisualStyleBackColor = True
        '
        'lblDMR_CallType
        '
        Me.lblDMR_CallType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDMR_CallType.Location = New System.Drawing.Point(3, 40)
        Me.lblDMR_CallType.Name = "lblDMR_CallType"
        Me.lblDMR_CallType.Size = New System.Drawing.Size(57, 15)
        Me.lblDMR_CallType.TabIndex = 127
        Me.lblDMR_CallType.Text = "Call Type"
        '
        'lblSUID
        '
        Me.lblSUID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSUID.Location = New System.Drawing.Point(3, 72)
        Me.lblSUID.Name = "lblSUID"
        Me.lblSUID.Size = New System.Drawing.Size(97, 15)
        Me.lblSUID.TabIndex = 126
        Me.lblSUID.Text = "Unit ID (this unit)"
        '
        'rtbDMR_DestID
        '
        Me.rtbDMR_DestID.AccessibleName = "Destination ID"
        Me.rtbDMR_DestID.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.tlpRepeaterBatteryMonitor.SetColumnSpan(Me.rtbDMR_DestID, 2)
        Me.rtbDMR_DestID.Location = New System.Drawing.Point(271, 6)
        Me.rtbDMR_DestID.MaxLength = 8
        Me.rtbDMR_DestID.Name = "rtbDMR_DestID"
        Me.rtbDMR_DestID.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbDMR_DestID.Size = New System.Drawing.Size(75, 20)
        Me.rtbDMR_DestID.TabIndex = 125
        Me.rtbDMR_DestID.Tag = "I|1|16776415|"
        Me.rtbDMR_DestID.Text = "11"
        '
        'cmbDMR_CallType
        '
        Me.cmbDMR_CallType.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.tlpRepeaterBatteryMonitor.SetColumnSpan(Me.cmbDMR_CallType, 2)
        Me.cmbDMR_CallType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDMR_CallType.FormattingEnabled = True
        Me.cmbDMR_CallType.Items.AddRange(New Object() {"All Call", "Group Call", "Private Call"})
        Me.cmbDMR_CallType.Location = New System.Drawing.Point(244, 37)
        Me.cmbDMR_CallType.Name = "cmbDMR_CallType"
        Me.cmbDMR_CallType.Size = New System.Drawing.Size(102, 23)
        Me.cmbDMR_CallType.TabIndex = 126
        '
        'rtbGenUnitID
        '
        Me.rtbGenUnitID.AccessibleName = "rtbGenUnitID"
        Me.rtbGenUnitID.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.tlpRepeaterBatteryMonitor.SetColumnSpan(Me.rtbGenUnitID, 2)
        Me.rtbGenUnitID.Location = New System.Drawing.Point(263, 70)
        Me.rtbGenUnitID.MaxLength = 8
        Me.rtbGenUnitID.Name = "rtbGenUnitID"
        Me.rtbGenUnitID.Size = New System.Drawing.Size(83, 20)
        Me.rtbGenUnitID.TabIndex = 125
        Me.rtbGenUnitID.Tag = "I|1|16776415|"
        Me.rtbGenUnitID.Text = "16776415"
        '
        'lblColorCodeNote
        '
        Me.lblColorCodeNote.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tlpRepeaterBatteryMonitor.SetColumnSpan(Me.lblColorCodeNote, 3)
        Me.lblColorCodeNote.Location = New System.Drawing.Point(3, 104)
        Me.lblColorCodeNote.Name = "lblColorCodeNote"
        Me.lblColorCodeNote.Size = New System.Drawing.Size(292, 15)
        Me.lblColorCodeNote.TabIndex = 129
        Me.lblColorCodeNote.Text = "Color Code is the same as the repeater's Color Code"
        '
        'lblRecPlay
        '
        Me.lblRecPlay.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRecPlay.Location = New System.Drawing.Point(3, 136)
        Me.lblRecPlay.Name = "lblRecPlay"
        Me.lblRecPlay.Size = New System.Drawing.Size(180, 15)
        Me.lblRecPlay.TabIndex = 130
        Me.lblRecPlay.Text = "Set and Play the voice message"
        '
        'chkVoiceMsgs
        '
        Me.chkVoiceMsgs.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkVoiceMsgs.Location = New System.Drawing.Point(9, 10)
        Me.chkVoiceMsgs.Name = "chkVoiceMsgs"
        Me.chkVoiceMsgs.Size = New System.Drawing.Size(287, 19)
        Me.chkVoiceMsgs.TabIndex = 4
        Me.chkVoiceMsgs.Text = "Low Voltage Warning (every 15 minutes) Enable"
        Me.chkVoiceMsgs.UseVisualStyleBackColor = True
        '
        'lblMorseCode
        '
        Me.lblMorseCode.Location = New System.Drawing.Point(411, 15)
        Me.lblMorseCode.Name = "lblMorseCode"
        Me.lblMorseCode.Size = New System.Drawing.Size(74, 15)
        Me.lblMorseCode.TabIndex = 131
        Me.lblMorseCode.Text = "Morse Code"
        '
        'pnlMorseCode
        '
        Me.pnlMorseCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMorseCode.Controls.Add(Me.LblMorseCodeID)
        Me.pnlMorseCode.Controls.Add(Me.btnSendMorseCode)
        Me.pnlMorseCode.Controls.Add(Me.rtbIDTXInterval)
        Me.pnlMorseCode.Controls.Add(Me.LblIDTXIntervalUnits)
        Me.pnlMorseCode.Controls.Add(Me.LblIDTXInterval)
        Me.pnlMorseCode.Controls.Add(Me.rtbMorseCodeID)
        Me.pnlMorseCode.Location = New System.Drawing.Point(390, 24)
        Me.pnlMorseCode.Name = "pnlMorseCode"
        Me.pnlMorseCode.Size = New System.Drawing.Size(357, 65)
        Me.pnlMorseCode.TabIndex = 130
        '
        'LblMorseCodeID
        '
        Me.LblMorseCodeID.Location = New System.Drawing.Point(8, 17)
        Me.LblMorseCodeID.Name = "LblMorseCodeID"
        Me.LblMorseCodeID.Size = New System.Drawing.Size(95, 17)
        Me.LblMorseCodeID.TabIndex = 60
        Me.LblMorseCodeID.Text = "Morse Code ID"
        '
        'btnSendMorseCode
        '
        Me.btnSendMorseCode.Location = New System.Drawing.Point(224, 10)
        Me.btnSendMorseCode.Name = "btnSendMorseCode"
        Me.btnSendMorseCode.Size = New System.Drawing.Size(120, 28)
        Me.btnSendMorseCode.TabIndex = 1
        Me.btnSendMorseCode.Text = "Send Morse Code"
        Me.btnSendMorseCode.UseVisualStyleBackColor = True
        '
        'rtbIDTXInterval
        '
        Me.rtbIDTXInterval.AccessibleName = "rtbIDTXInterval"
        Me.rtbIDTXInterval.Location = New System.Drawing.Point(181, 40)
        Me.rtbIDTXInterval.MaxLength = 2
        Me.rtbIDTXInterval.Name = "rtbIDTXInterval"
        Me.rtbIDTXInterval.Size = New System.Drawing.Size(41, 20)
        Me.rtbIDTXInterval.TabIndex = 2
        Me.rtbIDTXInterval.Tag = "I|0|34|"
        Me.rtbIDTXInterval.Text = ""
        '
        'LblIDTXIntervalUnits
        '
        Me.LblIDTXIntervalUnits.Location = New System.Drawing.Point(223, 42)
        Me.LblIDTXIntervalUnits.Name = "LblIDTXIntervalUnits"
        Me.LblIDTXIntervalUnits.Size = New System.Drawing.Size(66, 17)
        Me.LblIDTXIntervalUnits.TabIndex = 58
        Me.LblIDTXIntervalUnits.Text = "min"
        '
        'LblIDTXInterval
        '
        Me.LblIDTXInterval.Location = New System.Drawing.Point(8, 43)
        Me.LblIDTXInterval.Name = "LblIDTXInterval"
        Me.LblIDTXInterval.Size = New System.Drawing.Size(159, 18)
        Me.LblIDTXInterval.TabIndex = 59
        Me.LblIDTXInterval.Text = "Morse Code Interval (CWID)"
        '
        'rtbMorseCodeID
        '
        Me.rtbMorseCodeID.AccessibleName = "rtbMorseCodeID"
        Me.rtbMorseCodeID.Location = New System.Drawing.Point(123, 14)
        Me.rtbMorseCodeID.MaxLength = 8
        Me.rtbMorseCodeID.Name = "rtbMorseCodeID"
        Me.rtbMorseCodeID.Size = New System.Drawing.Size(99, 20)
        Me.rtbMorseCodeID.TabIndex = 0
        Me.rtbMorseCodeID.Text = ""
        '
        'lblDMRConfig
        '
        Me.lblDMRConfig.Location = New System.Drawing.Point(31, 98)
        Me.lblDMRConfig.Name = "lblDMRConfig"
        Me.lblDMRConfig.Size = New System.Drawing.Size(219, 15)
        Me.lblDMRConfig.TabIndex = 129
        Me.lblDMRConfig.Text = "DMR Repeater Standard Configuration"
        '
        'pnlDMRConfig
        '
        Me.pnlDMRConfig.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDMRConfig.Controls.Add(Me.tlpDMR_Settings)
        Me.pnlDMRConfig.Location = New System.Drawing.Point(12, 107)
        Me.pnlDMRConfig.Name = "pnlDMRConfig"
        Me.pnlDMRConfig.Size = New System.Drawing.Size(370, 200)
        Me.pnlDMRConfig.TabIndex = 128
        '
        'tlpDMR_Settings
        '
        Me.tlpDMR_Settings.ColumnCount = 3
        Me.tlpDMR_Settings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 59.67213!))
        Me.tlpDMR_Settings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.32787!))
        Me.tlpDMR_Settings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDMR_Settings.Controls.Add(Me.rtbRxFreq, 1, 1)
        Me.tlpDMR_Settings.Controls.Add(Me.LblRXUnits, 2, 1)
        Me.tlpDMR_Settings.Controls.Add(Me.rtbTxFreq, 1, 0)
        Me.tlpDMR_Settings.Controls.Add(Me.LblTXUnits, 2, 0)
        Me.tlpDMR_Settings.Controls.Add(Me.LblTXTimeOutTimerUnits, 2, 5)
        Me.tlpDMR_Settings.Controls.Add(Me.lbl_ColorCode, 0, 2)
        Me.tlpDMR_Settings.Controls.Add(Me.cmb_ColorCode, 1, 2)
        Me.tlpDMR_Settings.Controls.Add(Me.LblTXTimeOutTimer, 0, 5)
        Me.tlpDMR_Settings.Controls.Add(Me.rtbTXTimeOutTimer, 1, 5)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
