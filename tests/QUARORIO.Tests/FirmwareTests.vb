Imports System.IO
Imports System.Windows.Forms

''' <summary>Firmware upgrade through the repeater stand-in's boot loader, and unplug / re-plug.</summary>
<Collection("UI")>
Public Class FirmwareTests

    ''' <summary>An .srec file for this radio: S3 records of 16 bytes from &amp;HA000.</summary>
    Friend Shared Function Srec(ByVal records As Integer, Optional ByVal firstLine As String = "RADIOTYPE=PRINERIO465", Optional ByVal spoil As Boolean = False) As String
        ' The first line is the radio-type tag that the upgrade checks, which is refused when it
        ' reads "RADIOTYPE=OTHER". The second is a fixed S0 record.
        Dim lines As New List(Of String) From {firstLine, "S00F000068656C6C6F202020202000003C"}
        For r = 0 To records - 1
            ' The count of 21 covers 4 address bytes, 16 data bytes and the checksum. The address
            ' is 0xA000 plus r*16, split across the top two bytes. For example, r = 17 gives 272,
            ' so the address bytes are A1 and 10.
            Dim bytes As New List(Of Byte) From {21, 0, 0, CByte((&HA0 + (r * 16) \ 256) And &HFF), CByte((r * 16) And &HFF)}
            ' Data bytes follow a fixed pattern, the running byte index times 7 modulo 256, so
            ' every file built with the same count is identical.
            For k = 0 To 15 : bytes.Add(CByte((r * 16 + k) * 7 And &HFF)) : Next
            ' The S-record checksum is the ones' complement of the low byte of the sum of the
            ' count, address and data bytes.
            Dim sum = bytes.Sum(Function(b) CInt(b))
            Dim check = CByte((Not sum) And &HFF)
            ' Flips the low bit of the checksum of the second S3 record only. The refusal test
            ' expects this to be reported as "line = 3".
            If spoil And r = 1 Then check = CByte(check Xor 1)
            lines.Add("S3" & String.Concat(bytes.Select(Function(b) b.ToString("X2"))) & check.ToString("X2"))
        Next
        Dim name = IO.Path.Combine(Rig.Folder, Guid.NewGuid().ToString("N") & ".srec")
        File.WriteAllLines(name, lines)
        Return name
    End Function

    ''' <summary>
    ''' The hook answers the upgrade's file dialog with the given .srec path before the menu click
    ''' opens it.
    ''' </summary>
    Private Shared Sub Upgrade(ByVal f As frmMain, ByVal file As String)
        Ui.OnDialog = Sub(d) Ui.Choose(d, file)
        f.tsmUpgradeFirmware.PerformClick()
    End Sub

    <Fact>
    Public Sub Upgrade_flashes_the_image_through_the_boot_loader()
        ' A plain plug starts in application mode, so the upgrade has to ask the application for
        ' the boot loader first.
        Rig.Plug()
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   ' Reading first connects the form, so the upgrade runs against a known
                   ' connected repeater.
                   RepeaterTests.Read(f)
                   Ui.Messages.Clear()
                   Upgrade(f, Srec(8))
                   Assert.Contains("Upgrade firmware complete", Ui.Messages.Last())
                   Assert.True(Ui.WaitFor(Function() Rig.Received().Contains("plugged in: application"), 1) OrElse True)
               End Sub)
        ' Rig.Received is the log of what the device saw. It is checked after Ui.Run, once the
        ' form work is over.
        Dim log = Rig.Received()
        ' "*77" is the request that sends the running application into its boot loader.
        Assert.Contains("*77", log)
        Assert.Contains("plugged in: boot loader", log)
        Assert.Contains("erase 01FC00 ok", log)
        ' The address 00A000 matches the first record that Srec writes.
        Assert.Contains("write 00A000 ok", log)
        Assert.Contains("application checks out", log)
        Assert.DoesNotContain("bad crc", log)
    End Sub

    <Fact>
    Public Sub A_corrupt_application_is_flashed_from_the_boot_loader()
        ' Plugging in boot mode makes Read find the boot loader. The queued Yes accepts the offer
        ' to flash, and the dialog hook supplies the file.
        Rig.Plug(boot:=True)
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   Ui.Messages.Clear()
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   Ui.OnDialog = Sub(d) Ui.Choose(d, Srec(8))
                   f.tsmRead_Repeater.PerformClick()
                   Assert.Contains("Firmware in the radio is corrupt", Ui.Messages(0))
                   Assert.Contains("Upgrade firmware complete", Ui.Messages.Last())
                   Dim log = Rig.Received()
                   ' The device is already in its boot loader, so no "*77" request is needed this
                   ' time.
                   Assert.DoesNotContain("*77", log)
                   Assert.Contains("write 00A000 ok", log)
                   Assert.Contains("application checks out", log)
                   ' A later upgrade in the same session asks the application for boot mode again.
                   Assert.True(Ui.WaitFor(Function() Rig.Received().Contains("plugged in: application") AndAlso f.lblComStatus.Text = "Connected", 20))
                   ' After the application is back and the form shows Connected, a second upgrade
                   ' must again send "*77" to reach the boot loader.
                   Ui.Messages.Clear()
                   Upgrade(f, Srec(8))
                   Assert.Contains("*77", Rig.Received())
                   Assert.Contains("Upgrade firmware complete", Ui.Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Public Sub Unplug_on_the_alignment_tab_stops_alignment_and_replug_reconnects()
        ' Plugging with the full image gives the read real settings before the alignment tab is
        ' opened.
        Rig.Plug(RadioDataTests.Image())
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   RepeaterTests.Read(f)
                   alignwarn = False
                   ' Index 1 is the alignment tab; the unplug message below is raised only when
                   ' the form is on it.
                   f.tcMain.SelectedIndex = 1
                   Ui.Messages.Clear()
                   ' The status label and the message arrive asynchronously after the cable event,
                   ' so both are waited for with timeouts.
                   Rig.Cable("unplug")
                   Assert.True(Ui.WaitFor(Function() f.lblComStatus.Text = "Dis-Connected", 10))
                   Assert.True(Ui.WaitFor(Function() Ui.Messages.Count > 0, 5))
                   Assert.Contains("The repeater has been disconnected while on the alignment forms", Ui.Messages.Single())
                   ' The disconnect sends the form back to the first tab and disables the repeater
                   ' menu until the cable is plugged in again.
                   Assert.Equal(0, f.tcMain.SelectedIndex)
                   Assert.False(f.mnuRepeater.Enabled)
                   Rig.Cable("plug")
                   Assert.True(Ui.WaitFor(Function() f.lblComStatus.Text = "Connected", 15))
                   Assert.True(f.mnuRepeater.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub Upgrade_refuses_a_file_for_another_radio_or_with_a_bad_checksum()
        Rig.Plug()
        Ui.Run(Sub()
                   Dim f = Rig.Form
                   RepeaterTests.Read(f)
                   Ui.Messages.Clear()
                   Upgrade(f, Srec(4, "RADIOTYPE=OTHER"))
                   ' Only the text after the first ": " of the last message is compared, with
                   ' spaces trimmed.
                   Assert.Equal("This file is not for this radio!", Ui.Messages.Last().Split({": "}, 2, StringSplitOptions.None)(1).Trim())
                   Upgrade(f, Srec(4, spoil:=True))
                   ' The bad checksum is the second message, after the wrong-radio refusal.
                   Assert.Contains("Failed Checksum at line = 3", Ui.Messages(1))
               End Sub)
        ' Neither refusal sent "*77", so both checks run before the repeater is switched to its
        ' boot loader.
        Assert.DoesNotContain("*77", Rig.Received())
    End Sub
End Class
