''' <summary>
''' Help window whose text the main form fills from the alignment option currently checked.
''' </summary>
Public Class frmHelp
    ''' <summary>
    ''' One Resizer serves the whole form: Load calls FindAllControls on it and every Resize event
    ''' calls ResizeAllControls on it.
    ''' </summary>
    Dim rs As New Resizer

    ''' <summary>
    ''' Despite its name, this handler is wired to this help form's own Resize event, not the main
    ''' form's.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        rs.ResizeAllControls(Me)
    End Sub

    Private Sub frmHelp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing while closing releases the form as it closes instead of leaving it hidden for
        ' later reuse.
        Me.Dispose()
    End Sub

    Public Sub frmHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "PRINERIO-DMR-PCPS Help"

        ' Panels are tested in this order and only the first visible one is used. If no option in
        ' it is checked, no help text is set.
        If frmMain.pnlFreqAlign.Visible Then
            ' Within a panel, the buttons are tested top to bottom, and the first checked one is
            ' passed to the main form's SetFactoryAlignmentHelpRTB.
            If frmMain.rbczero1.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbczero1)
            ElseIf frmMain.rbCplus1.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbCplus1)
            ElseIf frmMain.rbCminus1.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbCminus1)
            ElseIf frmMain.rbCentrFreq.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbCentrFreq)
            ElseIf frmMain.rbHighPower.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbHighPower)
            ElseIf frmMain.rbLowPower.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbLowPower)
            End If
        ElseIf frmMain.pnlDevBalAlign.Visible Then
            If frmMain.rbAutoBalU1.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbAutoBalU1)
            ElseIf frmMain.rbAutoDevU1.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbAutoDevU1)
            ElseIf frmMain.rbAutoBalL1.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbAutoBalL1)
            ElseIf frmMain.rbAutoDevL1.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbAutoDevL1)
            ElseIf frmMain.rbCustomBal.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbCustomBal)
            ElseIf frmMain.rbCustomDev.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbCustomDev)
            End If
        ElseIf frmMain.rbCWID_Lvl.Visible Then
            If frmMain.rbIF_Trim.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbIF_Trim)
            ElseIf frmMain.rbCWID_Lvl.Checked Then
                frmMain.SetFactoryAlignmentHelpRTB(frmMain.rbCWID_Lvl)
            End If
        End If

        ' This runs after the help text is chosen and before the form is shown, on each load.
        rs.FindAllControls(Me)
        Me.Show()
    End Sub
End Class
