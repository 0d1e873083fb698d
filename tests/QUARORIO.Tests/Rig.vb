Imports System.IO
Imports System.Reflection

''' <summary>
''' The program's surroundings for the tests: a working folder, a PnP device table and the repeater
''' stand-in (stubs/), started as a user starts it, with its own settings image and log.
''' </summary>
Friend Module Rig
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "quarorio-tests-" & Process.GetCurrentProcess().Id)
    ''' <summary>The program's connection status just before the repeater was first plugged in.</summary>
    Public BeforePlug As String
    Private Repeater As Process

    Public ReadOnly Property Form As frmMain
        Get
            Return QUARORIO.My.MyProject.Forms.frmMain
        End Get
    End Property

    Friend Sub Prepare()
        Directory.CreateDirectory(Folder)
        File.WriteAllText(IO.Path.Combine(Folder, "pnp.txt"), "")
        Environment.SetEnvironmentVariable("QUARORIO_PNP_TABLE", IO.Path.Combine(Folder, "pnp.txt"))
        Environment.CurrentDirectory = Folder
    End Sub

    ''' <summary>What the stand-in has received, a command a line.</summary>
    Public Function Received() As String
        Dim log = IO.Path.Combine(Folder, "log.txt")
        Return If(File.Exists(log), File.ReadAllText(log), "")
    End Function

    Public Function StateFile(ByVal name As String) As Byte()
        Return File.ReadAllBytes(IO.Path.Combine(Folder, "repeater-" & name & ".bin"))
    End Function

    ''' <summary>Plugs the stand-in in afresh, holding this settings image (its defaults when
    ''' Nothing), and waits until the program is connected to it.</summary>
    Public Sub Plug(Optional ByVal image As Byte() = Nothing, Optional ByVal boot As Boolean = False, Optional ByVal firmware As String = "44.12")
        Ui.Run(Sub() Ui.WaitFor(Function() True))
        Unplug()
        For Each name In {"image", "usage", "aux"}
            File.Delete(IO.Path.Combine(Folder, "repeater-" & name & ".bin"))
        Next
        File.Delete(IO.Path.Combine(Folder, "log.txt"))
        If image IsNot Nothing Then File.WriteAllBytes(IO.Path.Combine(Folder, "repeater-image.bin"), image.Take(240).ToArray())
        Ui.Run(Sub()
                   If Not Form.Visible Then Form.Show()
                   Ui.WaitFor(Function() False, 2)
                   If BeforePlug Is Nothing Then BeforePlug = Form.lblComStatus.Text
                   If Form.SerialPort1.IsOpen Then Form.SerialPort1.Close()
               End Sub)
        Dim stubs = IO.Path.GetDirectoryName(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(IO.Path.Combine(stubs, "stubs", "bin", "Repeater.exe"))
            stubs = IO.Path.GetDirectoryName(stubs)
        Loop
        Dim start As New ProcessStartInfo("mono", """" & IO.Path.Combine(stubs, "stubs", "bin", "Repeater.exe") & """ --dir . --log log.txt --replug-seconds 2 --record-seconds 2 --firmware " & firmware & If(boot, " --boot", "")) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .WorkingDirectory = Folder}
        Repeater = Process.Start(start)
        Ui.Run(Sub() Assert.True(Ui.WaitFor(Function() File.Exists("COM7") AndAlso Form.lblComStatus.Text = "Connected", 20), "not connected"))
    End Sub

    ''' <summary>Pulls the stand-in's cable out ("unplug") or puts it back ("plug").</summary>
    Public Sub Cable(ByVal action As String)
        Repeater.StandardInput.WriteLine(action)
    End Sub

    Public Sub Unplug()
        If Repeater Is Nothing Then Exit Sub
        Repeater.StandardInput.WriteLine("quit")
        Repeater.WaitForExit(10000)
        Repeater = Nothing
    End Sub

    ''' <summary>Calls one of the form's own event handlers, as the control it handles raises it.</summary>
    Public Sub Raise(ByVal handler As String, ByVal sender As Object, ByVal e As EventArgs)
        GetType(frmMain).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Form, {sender, e})
    End Sub

    ''' <summary>Types a value into a box and presses Enter, as a user edits a field.</summary>
    Public Sub Enter(ByVal box As System.Windows.Forms.RichTextBox, ByVal text As String)
        Raise("rtb_Enter", box, EventArgs.Empty)
        box.Text = text
        Raise("rtb_KeyPress", box, New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
    End Sub
End Module

''' <summary>The tests' one collection: when it is over, the stand-in plugged in last is pulled
''' out.</summary>
<CollectionDefinition("UI")>
Public Class UiCollection
    Implements ICollectionFixture(Of UiCollection.Cleanup)

    Public Class Cleanup
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
            Unplug()
        End Sub
    End Class
End Class
