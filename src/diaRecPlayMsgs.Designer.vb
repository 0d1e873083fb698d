<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class diaRecPlayMsgs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.btnRecordVoice = New System.Windows.Forms.Button
        Me.rtbRecordHelp = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(137, 210)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'btnRecordVoice
        '
        Me.btnRecordVoice.Location = New System.Drawing.Point(104, 12)
        Me.btnRecordVoice.Name = "btnRecordVoice"
        Me.btnRecordVoice.Size = New System.Drawing.Size(121, 34)
        Me.btnRecordVoice.TabIndex = 96
        Me.btnRecordVoice.Text = "Record Voice"
        Me.btnRecordVoice.UseVisualStyleBackColor = True
        '
        'rtbRecordHelp
        '
        Me.rtbRecordHelp.Location = New System.Drawing.Point(7, 58)
        Me.rtbRecordHelp.Name = "rtbRecordHelp"
        Me.rtbRecordHelp.ReadOnly = True
        Me.rtbRecordHelp.Size = New System.Drawing.Size(325, 129)
        Me.rtbRecordHelp.TabIndex = 150
        Me.rtbRecordHelp.Text = ""
        '
        'diaRecPlayMsgs
        '
        Me.AcceptButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(344, 241)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.rtbRecordHelp)
        Me.Controls.Add(Me.btnRecordVoice)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "diaRecPlayMsgs"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "diaRecPlayMsgs"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btnRecordVoice As System.Windows.Forms.Button
    Friend WithEvents rtbRecordHelp As System.Windows.Forms.RichTextBox
End Class
