''' <summary>The About box and printing the window (jobs 12 and 13).</summary>
Public Class AboutAndPrintTests
    Inherits MainWindowTest

    <Test>
    Public Sub F1AndTheStatusBarOpenTheAboutBox()
        StartMain()
        Dim shown As New List(Of String)
        Dim read As Action(Of Form) = Sub(dialog)
                                          Dim about As frmAbout = DirectCast(dialog, frmAbout)
                                          ' Product name, version text and whether a logo is shown
                                          ' are joined into one string, so both openings can be
                                          ' compared with a single expected value.
                                          shown.Add(about.lblProductName.Text & " " & about.lblVersion.Text & " " & (about.LogoPictureBox.Image IsNot Nothing))
                                          about.OKButton.PerformClick()
                                      End Sub

        ' Each dialog needs its own handler: this first one serves the F1 opening, and the next
        ' one serves the status bar click.
        OnDialogs(read)
        Press(Keys.F1)
        OnDialogs(read)
        frm.sbrStatus.PerformClick()
        ' The expected value uses the entry assembly's version, followed by True for the logo
        ' image.
        Dim strShown As String = "bakCopy バージョン " & Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString() & " True"
        Assert.That(shown, [Is].EqualTo({strShown, strShown}))
    End Sub

    <Test>
    Public Sub ThePrintedPageHoldsTheWindowWithItsControls()
        StartMain()
        Dim preview As New Printing.PreviewPrintController

        ' The preview controller keeps the page as an in-memory image instead of sending it to a
        ' printer, so the test can inspect it.
        basPrintForm.PrintForm(frm, preview)
        Dim pages As Printing.PreviewPageInfo() = preview.GetPreviewPageInfo()
        Assert.That(pages.Length, [Is].EqualTo(1))
        Using page As New Bitmap(pages(0).Image)
            Dim intYellow As Integer = 0
            ' Every fourth pixel is sampled in both directions. More than 100 matches of the
            ' copy-result label's background color show that the controls were captured, not only
            ' the bare form.
            For x As Integer = 0 To page.Width - 1 Step 4
                For y As Integer = 0 To page.Height - 1 Step 4
                    If page.GetPixel(x, y).ToArgb() = frm.lblCopyFile.BackColor.ToArgb() Then intYellow += 1
                Next
            Next
            Assert.That(intYellow, [Is].GreaterThan(100))
        End Using
    End Sub

End Class
