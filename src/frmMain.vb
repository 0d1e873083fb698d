' Declares the main window's controls, a worker thread slot and the Windows shell calls the form
' uses to open files or programs. This partial class holds only field declarations, while layout
' and event handlers live in the form's other partial sections. Each control field is WithEvents,
' so handler methods marked with Handles attach to whatever control is stored in the field. The
' ShellExecute declaration returns an Integer, and the SE_ERR_ constants give names to its failure
' values so callers can tell them apart.
Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.IO.Ports
Imports System.Threading
Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports System.Security.Permissions


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents ties handlers declared with Handles to the object currently in the field.
    ''' Assigning a different control here moves those handlers to the new control, and assigning
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents gbSetCarrierSq As System.Windows.Forms.GroupBox
    Friend WithEvents lblSQon As System.Windows.Forms.Label
    Friend WithEvents lblSQoff As System.Windows.Forms.Label
    Friend WithEvents rtbSQon As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbSQoff As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlMisc As System.Windows.Forms.Panel
    Friend WithEvents rbIF_Trim As System.Windows.Forms.RadioButton
    Friend WithEvents gbCDW_Lvl As System.Windows.Forms.GroupBox
    Friend WithEvents rtbMorseCodeTrim As System.Windows.Forms.RichTextBox
    Friend WithEvents btnSettingCWIDAmplitude1 As System.Windows.Forms.Button
    Friend WithEvents hsMorseCodeTrim As System.Windows.Forms.HScrollBar
    Friend WithEvents rbCWID_Lvl As System.Windows.Forms.RadioButton
    Friend WithEvents gbRXOffset As System.Windows.Forms.GroupBox
    Friend WithEvents hsIFtrim As System.Windows.Forms.HScrollBar
    Friend WithEvents rtbIF_trim As System.Windows.Forms.RichTextBox
    Friend WithEvents gbModemProtocol2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These radio buttons allow only one checked choice at a time, but only when they share a
    ''' parent container. WinForms groups radio buttons by parent, so moving one into another panel
    ''' or group box removes it from this set.
    ''' </summary>
    Friend WithEvents rbNXDN_Prot As System.Windows.Forms.RadioButton
    Friend WithEvents rbSINE_GEN As System.Windows.Forms.RadioButton
    Friend WithEvents rbDMR1031HzMode As System.Windows.Forms.RadioButton
    Friend WithEvents rbDMR As System.Windows.Forms.RadioButton
    Friend WithEvents rb300HzModSetup As System.Windows.Forms.RadioButton
    Friend WithEvents rbTXCarrierMode As System.Windows.Forms.RadioButton
    Friend WithEvents rbAnalogProt As System.Windows.Forms.RadioButton
    Friend WithEvents rbStrProt As System.Windows.Forms.RadioButton
    Friend WithEvents btnAlignmentMode As System.Windows.Forms.Button
    ''' <summary>
    ''' A TabPage appears only after it is added to a TabControl's TabPages collection. Removing it
    ''' from that collection hides its buttons without destroying them.
    ''' </summary>
    Friend WithEvents tpDebug As System.Windows.Forms.TabPage
    Friend WithEvents btnProgAT25 As System.Windows.Forms.Button
    Friend WithEvents gbDOM As System.Windows.Forms.GroupBox
    Friend WithEvents btnProgDateOfMan As System.Windows.Forms.Button
    Friend WithEvents rtbWeek As System.Windows.Forms.RichTextBox
    Friend WithEvents lblWeek As System.Windows.Forms.Label
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents rtbYear As System.Windows.Forms.RichTextBox
    Friend WithEvents gbPowerIncrements As System.Windows.Forms.GroupBox
    Friend WithEvents rtbPowerLevelInc As System.Windows.Forms.RichTextBox
    Friend WithEvents lblPowerIncrements As System.Windows.Forms.Label
    Friend WithEvents gbCarrierDetect As System.Windows.Forms.GroupBox
    Friend WithEvents lblRxCDoff As System.Windows.Forms.Label
    Friend WithEvents lblRxCDon As System.Windows.Forms.Label
    Friend WithEvents lblLowCal As System.Windows.Forms.Label
    Friend WithEvents lblHiCal As System.Windows.Forms.Label
    Friend WithEvents rtbRxCDoff As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbRxCDon As System.Windows.Forms.RichTextBox
    Friend WithEvents cbCCmode As System.Windows.Forms.CheckBox
    Friend WithEvents gbAppFunctions As System.Windows.Forms.GroupBox
    Friend WithEvents btnLoadDefaults As System.Windows.Forms.Button
    Friend WithEvents FlashFirmware_boot As System.Windows.Forms.Button
    Friend WithEvents PingApp As System.Windows.Forms.Button
    Friend WithEvents GotoBoot_app As System.Windows.Forms.Button
    Friend WithEvents gbBootFunctions As System.Windows.Forms.GroupBox
    Friend WithEvents btnJumpToBoot_boot As System.Windows.Forms.Button
    Friend WithEvents btnReset_boot As System.Windows.Forms.Button
    Friend WithEvents btnJumpToApp_boot As System.Windows.Forms.Button
    Friend WithEvents btPingBoot_boot As System.Windows.Forms.Button
    Friend WithEvents EraseSector_boot As System.Windows.Forms.Button
    Friend WithEvents CheckCRC32_boot As System.Windows.Forms.Button
    Friend WithEvents gbSerialNumber As System.Windows.Forms.GroupBox
    Friend WithEvents rtbSerNumb As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbDMR_DestID As System.Windows.Forms.RichTextBox
    Friend WithEvents lblDMR_CallType As System.Windows.Forms.Label
    Friend WithEvents lblDMR_DestID As System.Windows.Forms.Label
    Friend WithEvents lblFreqOnRepeater As System.Windows.Forms.Label
    Friend WithEvents lblFreqOnAlignmemt As System.Windows.Forms.Label
    Friend WithEvents lblModOnAlignmemt As System.Windows.Forms.Label
    Friend WithEvents lblModOnRepeater As System.Windows.Forms.Label
    Friend WithEvents btnSave2Aux As System.Windows.Forms.Button
    Friend WithEvents lblDMRConfig As System.Windows.Forms.Label
    Friend WithEvents pnlDMRConfig As System.Windows.Forms.Panel
    Friend WithEvents lblRepeaterInfo As System.Windows.Forms.Label
    Friend WithEvents pnlRepeaterInfo As System.Windows.Forms.Panel
    Friend WithEvents lblMorseCode As System.Windows.Forms.Label
    Friend WithEvents pnlMorseCode As System.Windows.Forms.Panel
    Friend WithEvents lblRepeaterBatteryMonitor As System.Windows.Forms.Label
    Friend WithEvents pnlRepeaterBatteryMonitor As System.Windows.Forms.Panel
    Friend WithEvents tlpRepeaterBatteryMonitor As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblColorCodeNote As System.Windows.Forms.Label
    Friend WithEvents lblRecPlay As System.Windows.Forms.Label
    Friend WithEvents cmdRecordVoiceMsg As System.Windows.Forms.Button
    Friend WithEvents cmdPlayVoiceMsg As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnRecallFactotySettings As System.Windows.Forms.Button
    ''' <summary>
    ''' The menu item raises Click like a button, so one handler can serve this item and a button by
    ''' listing both in its Handles clause.
    ''' </summary>
    Friend WithEvents LoadDefaultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlpSumRadioID As System.Windows.Forms.TableLayoutPanel

    ''' <summary>
    ''' The field has the same name as its type. Inside this class, an unqualified Thread refers to
    ''' this field, so code that means the type should write System.Threading.Thread.
    ''' </summary>
    Private Thread As Thread

#Region "API "
    ''' <summary>
    ''' The ShellExecuteA alias uses the ANSI entry point, so the String arguments are converted to
    ''' the system ANSI code page. A return above 32 means success. A return of 32 or less is an
    ''' error code that can be compared with the constants below; for example, 2 equals SE_ERR_FNF
    ''' and 33 counts as success.
    ''' </summary>
    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, _
    ByVal lpszOp As String, ByVal lpszFile As String, ByVal lpszParams As String,  _
    ByVal lpszDir As String, ByVal FsShowCmd As Integer) As Integer

    ''' <summary>
    ''' Returns the desktop window handle as an Integer, the same type as ShellExecute's hWnd
    ''' parameter, so the result can be passed straight to it.
    ''' </summary>
    Private Declare Function GetDesktopWindow Lib "user32" () As Integer

    ''' <summary>
    ''' Passed as FsShowCmd to have the launched program's window activated and shown at its normal
    ''' size and position.
    ''' </summary>
    Private Const SW_SHOWNORMAL As Short = 1
    ''' <summary>
    ''' These codes are Short while ShellExecute returns Integer, so a comparison widens the
    ''' constant and matches exactly. Any returned error value outside this list still falls in the
    ''' 0 to 32 failure range.
    ''' </summary>
    Private Const SE_ERR_FNF As Short = 2              '  file not found
    Private Const SE_ERR_PNF As Short = 3              '  path not found
    Private Const SE_ERR_ACCESSDENIED As Short = 5     '  access denied
    Private Const SE_ERR_OOM As Short = 8              '  out of memory
    Private Const SE_ERR_DLLNOTFOUND As Short = 32
    Private Const SE_ERR_SHARE As Short = 26
    Private Const SE_ERR_ASSOCINCOMPLETE As Short = 27
    Private Const SE_ERR_DDETIMEOUT As Short = 28
    Private Const SE_ERR_DDEFAIL As Short = 29
    Private Const SE_ERR_DDEBUSY As Short = 30
    Private Const SE_ERR_NOASSOC As Short = 31
    ''' <summary>
    ''' ShellExecute can return this general Windows error code, 11, when the target executable is
    ''' invalid. It sits below 32 like the SE_ERR_ values, so it is reported as a failure too.
    ''' </summary>
    Private Const ERROR_BAD_FORMAT As Short = 11
#End Region
#Region " Windows Form Designer generated code "
#End Region


End Class
