Imports System.IO
Imports System.Text

''' <summary>File > Open and File > Save (.rdf, or .ccf in carbon-copy mode), through the menus and
''' the real file dialogs.</summary>
<Collection("UI")>
Public Class FileTests

    ''' <summary>
    ''' Builds a settings file in the shared test folder: a 48-byte header followed by the given
    ''' settings bytes. The header holds the ID at 0, the model text at 11 and the firmware version
    ''' at 29. The ID decides whether Open accepts the file, as the "RRCP3" step shows.
    ''' </summary>
    Private Shared Function Saved(ByVal id As String, ByVal data As Byte()) As String
        Dim header(47) As Byte
        ' The five spaces pad a five-character ID such as "RRCP5" to exactly ten bytes, which is
        ' what the save test reads back from bytes 0 to 9.
        Encoding.ASCII.GetBytes(id & "     ").CopyTo(header, 0)
        header(10) = 20
        Encoding.ASCII.GetBytes("PRINERIO-465-DMR  ").CopyTo(header, 11)
        Encoding.ASCII.GetBytes("44.12").CopyTo(header, 29)
        header(47) = 2
        ' A fresh GUID per call keeps files from separate steps and tests apart in the same
        ' folder.
        Dim name = IO.Path.Combine(Rig.Folder, Guid.NewGuid().ToString("N") & ".rdf")
        ' The file length is 48 plus the data length, so 240 settings bytes give the 288 bytes
        ' that the save test expects.
        File.WriteAllBytes(name, header.Concat(data).ToArray())
        Return name
    End Function

    ''' <summary>
    ''' The dialog hook is set before the click because the menu handler shows the file dialog
    ''' during the click, and the hook answers it with the path.
    ''' </summary>
    Private Shared Sub Open(ByVal f As frmMain, ByVal name As String)
        Ui.OnDialog = Sub(d) Ui.Choose(d, name)
        f.tsmOpenFile.PerformClick()
    End Sub

    ''' <summary>Saves through File > Save under a new name, given without its extension, and
    ''' returns the file's path.</summary>
    Private Shared Function Save(ByVal f As frmMain) As String
        ' The ".rdf" that is returned holds only while carbon-copy mode is off; with cbCCmode
        ' checked the dialog filters .ccf instead.
        Dim name = IO.Path.Combine(Rig.Folder, "saved" & Guid.NewGuid().ToString("N"))
        Ui.OnDialog = Sub(d) Ui.Choose(d, name)
        f.tsmSaveFile.PerformClick()
        Return name & ".rdf"
    End Function

    <Fact>
    Public Sub Open_loads_a_settings_file_into_every_tab()
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   ' Rig.Form is shared by the tests in the UI collection, so it is shown only
                   ' when an earlier test has not already done so.
                   If Not f.Visible Then f.Show()
                   ' Resets RadioData so that values left over from an earlier test cannot satisfy
                   ' the asserts below.
                   RadioData.Initialize()
                   ' The expected values trace back to RadioDataTests.Image: the stored
                   ' "465012500" is shown as "465.012500", and color code 5 selects index 5.
                   Open(f, Saved("RRCP5", RadioDataTests.Image().Take(240).ToArray()))
                   Assert.Equal("465.012500", f.rtbTxFreq.Text)
                   Assert.Equal("ACME 42", f.rtbCustID.Text)
                   Assert.Equal(5, f.cmb_ColorCode.SelectedIndex)
                   ' The version label comes from the file header at offset 29, not from the
                   ' settings bytes.
                   Assert.Equal("44.12", f.lblSUM_FirmwareVersion.Text)
                   Assert.True(f.tsmSaveFile.Enabled And f.tsmPrint.Enabled)

                   ' A file with another ID is refused and leaves what would be saved as it was.
                   Ui.Messages.Clear()
                   ' Saving before and after the refused open must give identical bytes, which
                   ' proves the refused file changed neither RadioData nor the form.
                   Dim before = File.ReadAllBytes(Save(f))
                   Open(f, Saved("RRCP3", Enumerable.Repeat(CByte(&HFF), 240).ToArray()))
                   Assert.Contains("Error reading data file...", Ui.Messages.Single())
                   Assert.Equal(before, File.ReadAllBytes(Save(f)))

                   ' A short file loads, its missing bytes read as zero.
                   Open(f, Saved("RRCP5", RadioDataTests.Image().Take(150).ToArray()))
                   ' The customer ID lies within the first 150 bytes and survives. The color code
                   ' and SUID asserts expect those fields to come back as zero.
                   Assert.Equal("ACME 42", f.rtbCustID.Text)
                   Assert.Equal(0, f.cmb_ColorCode.SelectedIndex)
                   Assert.Equal(0UI, RadioData.DMRPrefs.SUID)


                   ' With carbon-copy mode on, the open dialog is cancelled. Only its filter is
                   ' checked, which shows that the mode switched the dialog to .ccf files.
                   f.cbCCmode.Checked = True
                   Ui.OnDialog = Sub(d) Ui.Choose(d, Nothing, "Cancel")
                   f.tsmOpenFile.PerformClick()
                   ' The mode is unchecked before the asserts, so a failing assert does not leave
                   ' carbon-copy mode on for later tests.
                   f.cbCCmode.Checked = False
                   ' The only message is the refusal from the "RRCP3" file, so neither the short
                   ' open nor the cancelled dialog added a message.
                   Assert.Single(Ui.Messages)
                   Assert.Equal("Repeater Data Files (*.ccf)|*.ccf", OpenFileDialog1.Filter)
               End Sub)
    End Sub

    <Fact>
    Public Sub Save_writes_the_header_and_the_settings()
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   If Not f.Visible Then f.Show()
                   ' Starts from a known file so that the header and field values in the saved
                   ' copy are predictable.
                   Open(f, Saved("RRCP5", RadioDataTests.Image().Take(240).ToArray()))
                   f.rtbCustID.Text = "SAVED OWNER"
                   Dim savedFile = Save(f)
                   Dim bytes = File.ReadAllBytes(savedFile)
                   ' The 48-byte header plus the 240 settings bytes read back from the opened
                   ' file.
                   Assert.Equal(288, bytes.Length)
                   Assert.Equal("RRCP5     ", Encoding.ASCII.GetString(bytes, 0, 10))
                   Assert.Equal("PRINERIO-465-DMR  ", Encoding.ASCII.GetString(bytes, 11, 18))
                   Assert.Equal("44.12", Encoding.ASCII.GetString(bytes, 29, 5))
                   ' Field offsets count from the start of the settings block, so each one is
                   ' shifted past the 48-byte header.
                   Assert.Equal("SAVED OWNER", Encoding.ASCII.GetString(bytes, 48 + u8CustomerIDNum, 11))
                   ' The frequency is stored as nine ASCII digits with no decimal point, so
                   ' "465.012500" on the form becomes "465012500".
                   Assert.Equal("465012500", Encoding.ASCII.GetString(bytes, 48 + stChannel0_u8TxFreq, 9))

                   ' Clearing the field makes the following Open, rather than leftover text,
                   ' responsible for restoring "SAVED OWNER".
                   f.rtbCustID.Text = ""
                   Open(f, savedFile)
                   Assert.Equal("SAVED OWNER", f.rtbCustID.Text)
                   Assert.Equal("465.012500", f.rtbTxFreq.Text)

                   Ui.Messages.Clear()
                   ' An empty TX frequency makes the save fail with two messages in order: first
                   ' the field check, then the general save error.
                   f.rtbTxFreq.Text = ""
                   f.tsmSaveFile.PerformClick()
                   Assert.Contains("TX frequency field is empty...", Ui.Messages(0))
                   Assert.Contains("Error saving data from this form...", Ui.Messages(1))
               End Sub)
    End Sub
End Class
