Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	Public WithEvents tsmOpenFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents tsmSaveFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents divider As System.Windows.Forms.ToolStripSeparator
	Public WithEvents tsmPrint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents divider1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents Quit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmRead_Repeater As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmProgram_Repeater As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents tssRepeater As System.Windows.Forms.ToolStripSeparator
	Public WithEvents Terminal_Mode As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRepeater As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip

    Dim rs As New Resizer             'Class to manage reasing and moving items on the form.
    Private WM_DEVICECHANGE As Integer = &H219       'A message for USB plug in or unplug
End Class
