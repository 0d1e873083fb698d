Imports System.IO

''' <summary>Start: the main window finds the repeater's USB port; Help opens the manual.</summary>
<Collection("UI")>
Public Class StartTests

    <Fact>
    Public Sub Start_finds_the_repeater_port_from_the_device_table()
        Rig.Plug()
        Assert.Equal("Dis-Connected", Rig.BeforePlug)
        Ui.Run(Sub()
                   Assert.Equal("Connected", Rig.Form.lblComStatus.Text)
                   ' 7 matches the COM7 file that Plug waits for before it returns.
                   Assert.Equal(7S, USBComPort)
                   Assert.True(Rig.Form.mnuRepeater.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub Help_opens_the_manual_or_says_it_is_missing()
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "quarorio-help")
        Directory.CreateDirectory(dir)
        File.Delete(dir & "/opened")
        Dim opener = IO.Path.Combine(dir, "opener")
        ' The script writes its first argument and a line feed to "opened", which lets the test
        ' read the path the program opened.
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & dir & "/opened""" & vbLf)
        Process.Start("chmod", "+x " & opener).WaitForExit()
        Environment.SetEnvironmentVariable("QUARORIO_OPENER", opener)
        Dim manual = IO.Path.Combine(QUARORIO.My.MyProject.Application.Info.DirectoryPath, "PRINERIO-DMR-PCPS_Programmer.pdf")
        Ui.Run(Sub()
                   Ui.Messages.Clear()
                   QUARORIO.My.MyProject.Forms.frmMain.mnuHelp.PerformClick()
                   ' Waiting for the closing line feed ensures the script has finished writing
                   ' before the path is compared.
                   Assert.True(Ui.WaitFor(Function() File.Exists(dir & "/opened") AndAlso File.ReadAllText(dir & "/opened").EndsWith(vbLf), 5))
                   Assert.Equal(manual, File.ReadAllText(dir & "/opened").Trim())
                   Assert.Empty(Ui.Messages)
                   ' Moving the manual aside makes the second click take the missing-file path,
                   ' and Finally puts it back even if the click throws.
                   File.Move(manual, manual & ".away")
                   Try
                       QUARORIO.My.MyProject.Forms.frmMain.mnuHelp.PerformClick()
                   Finally
                       File.Move(manual & ".away", manual)
                   End Try
                   ' Messages was empty after the first click, so Single requires exactly one
                   ' message from the second.
                   Assert.Contains("'PRINERIO-DMR-PCPS_Programmer.pdf' File not found", Ui.Messages.Single())
               End Sub)
    End Sub
End Class
