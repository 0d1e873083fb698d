Imports System.IO
Imports System.Windows.Forms

''' <summary>Page Setup, Print Preview and Print, with the PDF printer (stubs/printer.sh) standing in
''' for the printer.</summary>
<Collection("UI")>
Public Class PrintTests

    ''' <summary>
    ''' Every test here starts from a repeater plugged with the full image and a finished read, so
    ''' the report has data to show.
    ''' </summary>
    Private Shared Function Loaded() As frmMain
        Rig.Plug(RadioDataTests.Image())
        Dim f = Rig.Form
        RepeaterTests.Read(f)
        Return f
    End Function

    <Fact>
    Public Sub Page_setup_opens_its_dialog()
        Ui.Run(Sub()
                   Dim f = Loaded()
                   Dim shown As String = Nothing
                   ' The hook records the dialog's title and cancels, so the page settings are
                   ' left unchanged.
                   Ui.OnDialog = Sub(d)
                                     shown = d.Text
                                     d.DialogResult = DialogResult.Cancel
                                 End Sub
                   f.tsmPageSetup.PerformClick()
                   Assert.Equal("Page Setup", shown)
               End Sub)
    End Sub

    ''' <summary>Opens Print Preview from the menu and returns the number of pages it shows.</summary>
    Private Shared Function Preview(ByVal f As frmMain) As Integer
        ' The page count is read from the control's non-public page_infos field through
        ' reflection. It stays 0 if no page appears within the wait.
        Dim pages As Array = Nothing
        Ui.OnDialog = Sub(d)
                          Dim control = CType(d, PrintPreviewDialog).PrintPreviewControl
                          Dim field = control.GetType().GetField("page_infos", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                          ' Refresh starts rendering, and the wait polls for up to 10 units until
                          ' the field holds at least one page.
                          control.Refresh()
                          Ui.WaitFor(Function()
                                         pages = CType(field.GetValue(control), Array)
                                         Return pages IsNot Nothing AndAlso pages.Length > 0
                                     End Function, 10)
                          ' Closing the dialog returns control from the menu click, so Preview can
                          ' return the count.
                          d.Close()
                      End Sub
        f.tsmPrintPreview.PerformClick()
        Return If(pages Is Nothing, 0, pages.Length)
    End Function

    <Fact>
    Public Sub Preview_shows_the_report_and_refuses_an_uncommitted_form()
        Ui.Run(Sub()
                   Dim f = Loaded()
                   Assert.True(Preview(f) >= 1, "no page")
                   ' PBox holds the report text that the preview drew. Its model line, serial and
                   ' customer ID come from the image read in Loaded.
                   Assert.Contains("RALREDOR REPEATER MODEL: PRINERIO-465DMR", PBox.Text)
                   Assert.Contains("SN12345678", PBox.Text)
                   Assert.Contains("ACME 42", PBox.Text)

                   Ui.Messages.Clear()
                   ' An empty TX frequency stops the preview with the same save error that File >
                   ' Save gives.
                   f.rtbTxFreq.Text = ""
                   f.tsmPrintPreview.PerformClick()
                   Assert.Contains("Error saving data from this form...", Ui.Messages.Last())
               End Sub)
    End Sub

    ''' <summary>Preview, Print, Print, Preview, Print: each preview shows the report and each print
    ''' puts it on the PDF printer.</summary>
    <Fact>
    Public Sub Print_and_preview_in_any_order_put_the_report_on_paper()
        ' The output folder can be set by environment variable; otherwise the default path is
        ' used.
        Dim folder = If(Environment.GetEnvironmentVariable("QUARORIO_PDF_DIR"), "/tmp/quarorio-pdf")
        ' Files already in the folder are excluded later, so only PDFs from this test are counted.
        Dim before = Directory.GetFiles(folder)
        Ui.Run(Sub()
                   Dim f = Loaded()
                   ' The edited hang time must appear as "250 mS" in the last PDF, which proves
                   ' that printing uses the current form values.
                   Rig.Enter(f.rtbCallHangTime, "250")
                   Dim PrintIt = Sub()
                                     ' Each print accepts its dialog through the dialog's accept
                                     ' button.
                                     Ui.OnDialog = Sub(d) d.AcceptButton.PerformClick()
                                     f.tsmPrint.PerformClick()
                                 End Sub
                   Assert.True(Preview(f) >= 1, "first preview")
                   PrintIt()
                   PrintIt()
                   Assert.True(Preview(f) >= 1, "preview after a print")
                   PrintIt()
               End Sub)
        Dim pdfs As String() = {}
        ' Polls for up to 100 × 200 ms, about 20 seconds, for three new PDFs, one for each print,
        ' because the files are written outside the form.
        For tries = 1 To 100
            pdfs = Directory.GetFiles(folder).Except(before).ToArray()
            If pdfs.Length >= 3 Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.Equal(3, pdfs.Length)
        ' A short pause before reading the newest PDF, so that its writing has finished.
        Threading.Thread.Sleep(1000)
        ' Converts the last PDF to text with its layout kept and reads the result from standard
        ' output.
        Dim text = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdfs.Last() & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
        Assert.Contains("PRINERIO-465DMR", text)
        Assert.Contains("SN12345678", text)
        Assert.Contains("ACME 42", text)
        Assert.Contains("465.012500", text)
        Assert.Contains("250 mS", text)
    End Sub
End Class
