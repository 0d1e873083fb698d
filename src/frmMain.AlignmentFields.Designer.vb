Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents rtbLowPwrTblPot As System.Windows.Forms.RichTextBox
    Friend WithEvents hsLowPwrTblPot As System.Windows.Forms.HScrollBar
    Friend WithEvents rbczero1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbHighPower As System.Windows.Forms.RadioButton
    Friend WithEvents rbCplus1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbCminus1 As System.Windows.Forms.RadioButton
    Friend WithEvents gbCtrim1 As System.Windows.Forms.GroupBox
    Friend WithEvents gbRxTrim1 As System.Windows.Forms.GroupBox
    Friend WithEvents hsRXFreq1 As System.Windows.Forms.HScrollBar
    Friend WithEvents rtbRXFreqTrim As System.Windows.Forms.RichTextBox
    Friend WithEvents gbTxTrim1 As System.Windows.Forms.GroupBox
    Friend WithEvents hsTXFreq1 As System.Windows.Forms.HScrollBar
    Friend WithEvents rtbTXFreqTrim As System.Windows.Forms.RichTextBox
    Friend WithEvents gbPower As System.Windows.Forms.GroupBox
    Friend WithEvents rtbPwrTblPot As System.Windows.Forms.RichTextBox
    Friend WithEvents hsPwrTblPot As System.Windows.Forms.HScrollBar
    Friend WithEvents pnlDevBalAlign As System.Windows.Forms.Panel
    Friend WithEvents rbAutoDevU1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbCustomDev As System.Windows.Forms.RadioButton
    Friend WithEvents gbADEVH1 As System.Windows.Forms.GroupBox
    Friend WithEvents hsADEVH1 As System.Windows.Forms.HScrollBar
    Friend WithEvents rtbADEVH1 As System.Windows.Forms.RichTextBox
    Friend WithEvents gbABALH1 As System.Windows.Forms.GroupBox
    Friend WithEvents hsABALH As System.Windows.Forms.HScrollBar
    Friend WithEvents gbADEVL1 As System.Windows.Forms.GroupBox
    Friend WithEvents hsADEVL1 As System.Windows.Forms.HScrollBar
    Friend WithEvents rtbADEVL1 As System.Windows.Forms.RichTextBox
    Friend WithEvents gbABALL1 As System.Windows.Forms.GroupBox
    Friend WithEvents hsABALL1 As System.Windows.Forms.HScrollBar
    Friend WithEvents rtbABALL1 As System.Windows.Forms.RichTextBox
    Friend WithEvents rbCustomBal As System.Windows.Forms.RadioButton
    Friend WithEvents gbCustomDEV As System.Windows.Forms.GroupBox
    Friend WithEvents hsCustDev As System.Windows.Forms.HScrollBar
    Friend WithEvents rtbDev As System.Windows.Forms.RichTextBox
    Friend WithEvents rbAutoBalU1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAutoBalL1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAutoDevL1 As System.Windows.Forms.RadioButton
    Friend WithEvents gbCustomBal As System.Windows.Forms.GroupBox
    Friend WithEvents hsCustBal As System.Windows.Forms.HScrollBar
    Friend WithEvents rtbMODBAL As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlCD_Cal As System.Windows.Forms.Panel
    Friend WithEvents gbCarriersSqCalib As System.Windows.Forms.GroupBox
    Friend WithEvents btCD_CAL_HI As System.Windows.Forms.Button
    Friend WithEvents btCD_CAL_LOW As System.Windows.Forms.Button
    Friend WithEvents lblCD_CAL_HI As System.Windows.Forms.Label
    Friend WithEvents lblCD_CAL_LOW As System.Windows.Forms.Label

End Class
