''' <summary>
''' The activation dialog, the licence check before a PDF export, and the PDF exports behind it. No
''' key is made here: the PDF tests call what the check guards, as it does after accepting a key.
''' </summary>
Public Class LicenceTests
    ''' <summary>
    ''' The licence file's fixed location. The activation test checks that refused keys never create
    ''' it.
    ''' </summary>
    Private Shared ReadOnly LicenceFile As String = Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "ValreRia/MatProp 2011/Licensekey.mplic")

    Private Shared Function Pdfs(ByVal Folder As String) As IEnumerable(Of String)
        ' Names are sorted so the assertions do not depend on the order the file system lists
        ' files.
        Return Directory.GetFiles(Folder, "*.pdf").Select(AddressOf Path.GetFileName).OrderBy(Function(n) n)
    End Function

    ''' <summary>The dialog on the sample assembly with PDF chosen, exporting into the session's folder.</summary>
    Private Shared Function PdfToFolder(ByVal s As Session) As SheetMetal
        Dim form = s.Dialog()
        ' PDF with the folder option, so files land directly in the session folder.
        form.rbnExportOptionsPDF.Checked = True
        form.rbnFlatPatternFolder.Checked = True
        form.txtFlatPatternMap.Text = s.Folder
        Return form
    End Function

    <Fact>
    Public Sub TheActivationDialogShowsTheSerialAndRefusesWrongKeys()
        Dim form As New Activation()
        Dim serial = "", enabled = False
        Dim messages As New List(Of String)
        ' The outer answer drives the dialog once it is shown. The inner Answering calls collect
        ' the message boxes that each activate click raises.
        Answering(Sub() form.ShowDialog(), Sub(f)
                                               serial = form.txtSerial.Text
                                               ' A key that is not a number fails with "Invalid
                                               ' activation key". The number 1 gets past that check
                                               ' but is refused as a failed activation.
                                               form.txtKey.Text = "not a number"
                                               enabled = form.btnActivate.Enabled
                                               messages.AddRange(Answering(Sub() form.btnActivate.PerformClick()))
                                               form.txtKey.Text = "1"
                                               messages.AddRange(Answering(Sub() form.btnActivate.PerformClick()))
                                               ' Cancelling hides the dialog, and no licence file
                                               ' is written.
                                               form.btnCancelActivate.PerformClick()
                                           End Sub)
        Assert.Equal(CStr(New SecurityManager().GetSerial()), serial)
        Assert.NotEqual("0", serial)
        Assert.True(enabled)
        Assert.Equal({": Invalid activation key", "MatProp 2011: Activation failed"}, messages)
        Assert.False(form.Visible)
        Assert.False(System.IO.File.Exists(LicenceFile))
    End Sub

    <Fact>
    Public Sub PdfExportAsksForActivationWithoutALicence()
        Dim s As New Session("Frame.iam")
        Dim form = PdfToFolder(s)
        Dim shown As Form = Nothing
        ' Without a licence, PDF export opens the activation dialog. Closing it ends the export
        ' with no PDFs.
        Answering(Sub() form.btnExportFlatPattern.PerformClick(), Sub(f)
                                                                     shown = f
                                                                     f.Close()
                                                                 End Sub)
        Assert.IsType(Of Activation)(shown)
        Assert.Empty(Pdfs(s.Folder))
        ' The location setting keeps the default that Session restores, so an export stopped here
        ' saves nothing to the settings.
        Assert.Equal("C:\Temp", Session.Settings.FlatPatternlocatie)
        form.Close()
    End Sub

    <Fact>
    Public Sub PdfsOfAnAssemblysDrawings()
        Dim s As New Session("Frame.iam")
        Dim form = PdfToFolder(s)
        ' SheetMetalWrite is the step the licence check guards, called directly. Only the parts
        ' with a drawing get a PDF (Bracket and Panel), each printed from that drawing with the
        ' all-black option off.
        Dim messages = Answering(AddressOf form.SheetMetalWrite)
        Assert.Equal({"Bracket.pdf", "Panel.pdf"}, Pdfs(s.Folder))
        Assert.Equal({"PDF written by the CAD host stand-in", "Document: " & s.File("Sub/Panel.dwg"), "Options: All_Color_AS_Black=0"}, System.IO.File.ReadAllLines(s.File("Panel.pdf")))
        Assert.Equal({"MatProp 2011: Finished!" & vbCrLf & "2 file(s) successful copied "}, messages)
        ' After the export the progress label is hidden and the assembly is active again.
        Assert.False(form.lblProgressExport.Visible)
        Assert.Equal(s.File("Frame.iam"), s.Host.ActiveDocument.FullFileName)
        form.Close()
    End Sub

    <Fact>
    Public Sub APdfOfAPartsDrawing()
        Dim s As New Session("Bracket.ipt")
        Dim form = s.Dialog()
        form.rbnExportOptionsPDF.Checked = True
        ' With the location option, a part's PDF lands next to the part.
        form.rbnFlatPatternLocation.Checked = True
        form.SheetMetalWrite()
        Assert.Equal({"Bracket.pdf"}, Pdfs(s.Folder))
        Assert.Contains("Document: " & s.File("Bracket.idw"), System.IO.File.ReadAllLines(s.File("Bracket.pdf")))
        form.Close()
    End Sub

    <Fact>
    Public Sub AllPartsPdfsGoWhereTheLocationChoiceSays()
        Dim s As New Session("Frame.iam")
        Dim form = s.Dialog()
        ' The All Parts filter exports through AllPartsWrite, which checks the folder the same way
        ' the flat pattern export does.
        form.tsCB0.SelectedItem = "All Parts"
        form.rbnFlatPatternFolder.Checked = True
        form.txtFlatPatternMap.Text = s.File("none")
        Assert.Equal({"FlatPattern export: Export folder does not exist"}, Answering(AddressOf form.AllPartsWrite))
        form.txtFlatPatternMap.Text = s.Folder
        Answering(AddressOf form.AllPartsWrite)
        Assert.Equal({"Bolt.pdf", "Bracket.pdf", "Panel.pdf"}, Pdfs(s.Folder))

        form.rbnFlatPatternLocation.Checked = True
        form.chkFlatPatternSubFolders.Checked = True
        Assert.Equal({"FlatPattern export: No export folder!"}, Answering(AddressOf form.AllPartsWrite))
        form.txtFlatPatternSubFolder.Text = "pdf"
        Answering(AddressOf form.AllPartsWrite)
        ' With a subfolder, all three PDFs land in one pdf folder under the session folder, even
        ' Panel, whose files lie in Sub.
        Assert.Equal({"Bolt.pdf", "Bracket.pdf", "Panel.pdf"}, Pdfs(s.File("pdf")))
        form.Close()
    End Sub
End Class
