Imports Inventor

''' <summary>Exports from the Sheet Metal Export dialog, and the controls they rest on.</summary>
Public Class ExportTests

    ''' <summary>The format string the stand-in's flat-pattern writer was given.</summary>
    Private Shared Function Format(ByVal File As String) As String
        ' Reads every line of the written file, takes the one line that begins with "Format: " and
        ' drops those 8 characters, leaving only the option string. Single throws when the line is
        ' missing or appears twice, so a file without options fails the test here.
        Return System.IO.File.ReadAllLines(File).Single(Function(l) l.StartsWith("Format: ")).Substring(8)
    End Function

    ''' <summary>
    ''' Clicks export inside Answering, so each message box the export raises is closed and returned
    ''' as "caption: text" in the order it appeared. Any other window that opens is closed, because
    ''' no answer is given.
    ''' </summary>
    Private Shared Function Export(ByVal Form As SheetMetal) As List(Of String)
        Return Answering(Sub() Form.btnExportFlatPattern.PerformClick())
    End Function

    ''' <summary>The dialog on the sample assembly, exporting into the session's folder "out".</summary>
    Private Shared Function ToFolder(ByVal s As Session) As SheetMetal
        ' The folder must exist before export, and both settings must be set before the dialog is
        ' created, because the dialog reads them when it loads. With FlatPatternCheck off, the
        ' dialog opens with the chosen-folder option and that folder in its text box.
        Directory.CreateDirectory(s.File("out"))
        Session.Settings.FlatPatternlocatie = s.File("out")
        Session.Settings.FlatPatternCheck = False
        Return s.Dialog()
    End Function

    <Fact>
    Public Sub FlatPatternsOfAnAssemblyGoToTheChosenFolderAsDxf()
        Dim s As New Session("Frame.iam")
        Session.Settings.SetPolyline = True
        Dim form = ToFolder(s)
        ' Cells(1) is the export tick. Cover starts unticked, so ticking it is what makes it the
        ' fourth file next to the three rows ticked by default (Bracket, Panel, Plate).
        Row(form, "Cover").Cells(1).Value = True
        ' Cells(10) is set only on Panel. The checks below show that Panel's options gain
        ' MergeProfilesIntoPolyline and Bracket's do not, although the SetPolyline setting is on
        ' for both.
        Row(form, "Panel").Cells(10).Value = True
        Dim messages = Export(form)

        Assert.Equal({"Bracket.dxf", "Cover.dxf", "Panel.dxf", "Plate.dxf"}, Directory.GetFiles(s.File("out")).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
        Dim bracket = Format(s.File("out/Bracket.dxf"))
        ' Colours are written as R;G;B. Here the contour is white and bend-down is yellow, the
        ' defaults that Session restores for each new session.
        Assert.StartsWith("FLAT PATTERN DXF?AcadVersion=R12&OuterProfileLayer=Contour&InteriorProfilesLayer=Contour&OuterProfileLayerColor=255;255;255", bracket)
        Assert.Contains("&BendUpLayer=Etch&BendDownLayer=Etch&BendDownLayerColor=255;255;0", bracket)
        Assert.Contains("&InvisibleLayers=IV_TANGENT;IV_ARC_CENTERS;IV_BEND;IV_BEND_DOWN;IV_TOOL_CENTER;IV_TOOL_CENTER_DOWN;IV_FEATURE_PROFILES", bracket)
        Assert.DoesNotContain("MergeProfilesIntoPolyline", bracket)
        Dim panel = Format(s.File("out/Panel.dxf"))
        Assert.Contains("&MergeProfilesIntoPolyline=True", panel)
        Assert.Contains("&FeatureProfilesUpLayer=Etch&FeatureProfilesDownLayer=Etch", panel)
        ' Panel's options carry feature-profile layers and no bend layers, while Bracket's carry
        ' bend layers. So each part gets its own layer list, not one list for the whole export.
        Assert.DoesNotContain("BendUpLayer", panel)
        ' Cover had no flat pattern: it was unfolded in its own window, which is closed again.
        Assert.Contains("Size: 30 x 20 cm", System.IO.File.ReadAllLines(s.File("out/Cover.dxf")))
        ' After Cover is unfolded during export, its thumbnail cell still holds an image.
        Assert.IsAssignableFrom(Of Image)(Row(form, "Cover").Cells(7).Value)
        ' The unfold window is closed again, so the assembly is still the active document when
        ' export ends.
        Assert.Equal(s.File("Frame.iam"), s.Host.ActiveDocument.FullFileName)
        ' The single final message counts the four files. It is compared with its trailing space
        ' and line breaks exactly, so any change to that text breaks this test.
        Assert.Equal({"MatProp 2011: Finished!" & vbCrLf & "4 file(s) successful copied " & vbCrLf & vbCrLf & vbCrLf}, messages)
        form.Close()
    End Sub

    <Fact>
    Public Sub DwgExportWritesDwgFiles()
        Dim s As New Session("Frame.iam")
        Dim form = ToFolder(s)
        form.rbnExportOptionsDWG.Checked = True
        Export(form)
        ' DWG output starts with AcadVersion=2000 instead of R12. Only three files appear because
        ' Cover is left unticked here.
        Assert.StartsWith("FLAT PATTERN DWG?AcadVersion=2000&", Format(s.File("out/Bracket.dwg")))
        Assert.Equal(3, Directory.GetFiles(s.File("out"), "*.dwg").Length)
        form.Close()
    End Sub

    <Fact>
    Public Sub FileNamesComeFromTheSettings()
        Dim s As New Session("Frame.iam")
        ' SetFileName 1 builds the name from the name parts whose Status is on. With the default
        ' order (1 File name, 2 Part nr., 3 Revision), turning on only 2 and 3 gives BR-100 and B
        ' joined by "_".
        Session.Settings.SetFileName = 1
        Session.Settings.FileName1Status = False
        Session.Settings.FileName2Status = True
        Session.Settings.FileName3Status = "True"
        Dim form = ToFolder(s)
        Export(form)
        Assert.True(System.IO.File.Exists(s.File("out/BR-100_B.dxf")))
        form.Close()

        ' Changed settings apply to the next dialog. ToFolder also sets the folder and location
        ' settings again. SetFileName 2 names each file by the custom property that DOSname names.
        Session.Settings.SetFileName = 2
        Session.Settings.DOSname = "Code"
        Dim bracket = CType(s.Host.ActiveDocument, AssemblyDocument).AllReferencedDocuments.Single(Function(d) d.FullFileName.EndsWith("Bracket.ipt"))
        ' Only Bracket gets the property, so it becomes BRK-7.dxf. The other ticked parts raise a
        ' message with an empty caption saying the property is missing.
        bracket.PropertySets.Item("{D5CDD505-2E9C-101B-9397-08002B2CF9AE}").Add("BRK-7", "Code")
        form = ToFolder(s)
        Dim messages = Export(form)
        Assert.True(System.IO.File.Exists(s.File("out/BRK-7.dxf")))
        Assert.Contains(": Custom property Code bestaat niet", messages)
        form.Close()

        ' Opening Plate.ipt makes the single part active. With the property missing, the export
        ' gives exactly that one message and writes no file.
        s.Host.Documents.Open(s.File("Plate.ipt"))
        form = ToFolder(s)
        Assert.Equal({": Custom property Code bestaat niet"}, Export(form))
        Assert.False(System.IO.File.Exists(s.File("out/Plate.dxf")))
        form.Close()
    End Sub

    <Fact>
    Public Sub ExistingAndRepeatedTargetsAreHandled()
        Dim s As New Session("Frame.iam")
        Dim form = ToFolder(s)
        System.IO.File.WriteAllText(s.File("out/Bracket.dxf"), "old")
        ' Bracket.dxf already exists and overwriting is off. The old file is kept and the count
        ' drops from three to 2.
        form.chkOverwriteFiles.Checked = False
        Dim messages = Export(form)
        Assert.Equal("old", System.IO.File.ReadAllText(s.File("out/Bracket.dxf")))
        Assert.StartsWith("MatProp 2011: Finished!" & vbCrLf & "2 file(s)", messages.Single())

        form.chkOverwriteFiles.Checked = True
        Export(form)
        Assert.NotEqual("old", System.IO.File.ReadAllText(s.File("out/Bracket.dxf")))

        ' chattr +i makes Plate.dxf immutable on Linux file systems, so the write to it fails.
        ' Finally clears the flag even if Export throws, so the file does not stay locked.
        Process.Start("chattr", "+i " & s.File("out/Plate.dxf")).WaitForExit()
        Try
            messages = Export(form)
        Finally
            Process.Start("chattr", "-i " & s.File("out/Plate.dxf")).WaitForExit()
        End Try
        ' The message ends with the list of failed names after a blank line. Here that list is
        ' only Plate.dxf.
        Assert.EndsWith("1 file(s) not copied (file is read-only or in use):" & vbCrLf & vbCrLf & "Plate.dxf", messages.Single())

        ' These settings change while the dialog is open, and the export below obeys them. So
        ' names are built when the click happens. Material alone gives every Steel part the same
        ' name, and the export stops before writing anything.
        Session.Settings.SetFileName = 1
        Session.Settings.FileName1 = "Material"
        messages = Export(form)
        Assert.Equal("MatProp 2011: Export process cancelled!" & vbCrLf & "File names are not unique." & vbCrLf & "Please check File name settings.", messages.Single())
        form.Close()
    End Sub

    <Fact>
    Public Sub TheLocationChoiceDecidesTheFolder()
        Dim s As New Session("Frame.iam")
        Dim form = s.Dialog()
        ' Writing next to each part: Bracket lands in the session folder and Panel in Sub, where
        ' Panel's own files are.
        form.rbnFlatPatternLocation.Checked = True
        Export(form)
        Assert.True(System.IO.File.Exists(s.File("Bracket.dxf")))
        Assert.True(System.IO.File.Exists(s.File("Sub/Panel.dxf")))

        ' A subfolder name adds one level under each part's folder. An empty name is refused with
        ' a message before any file is written.
        form.chkFlatPatternSubFolders.Checked = True
        form.txtFlatPatternSubFolder.Text = "dxf"
        Export(form)
        Assert.True(System.IO.File.Exists(s.File("Sub/dxf/Panel.dxf")))
        form.txtFlatPatternSubFolder.Text = ""
        Assert.Equal({"FlatPattern export: No export folder!"}, Export(form))

        form.rbnFlatPatternFolder.Checked = True
        ' A folder that does not exist is refused, and the text box is cleared.
        form.txtFlatPatternMap.Text = s.File("missing")
        Assert.Equal({"FlatPattern export: Export folder does not exist"}, Export(form))
        Assert.Equal("", form.txtFlatPatternMap.Text)
        form.txtFlatPatternMap.Text = s.Folder
        Export(form)
        form.Close()

        ' A new dialog shows the folder used by the last successful export, and the location
        ' choice is stored as FlatPatternCheck False. So a successful export saves both to the
        ' settings.
        Assert.Equal(s.Folder, s.Dialog().txtFlatPatternMap.Text)
        Assert.False(Session.Settings.FlatPatternCheck)
    End Sub

    <Fact>
    Public Sub ACsvPartsListGoesIntoTheChosenFolder()
        Dim s As New Session("Frame.iam")
        Dim form = ToFolder(s)
        form.chkCreateCSV.Checked = True
        ' Ticking CSV proposes "Parts list-" followed by the assembly's name. Unticking it puts
        ' the placeholder text back.
        Assert.Equal("Parts list-Frame", form.txtCSVfilename.Text)
        Export(form)
        ' A header and then one line per ticked part, fields split by ";". Quantity is the number
        ' of occurrences, so Bracket shows 2. Only the first three lines are checked.
        Assert.Equal({"Part Number;Revision;Qty;Material;Thickness;Dimensions", "Bracket;B;2;Steel;2;125.4 x 82.6 mm", "Panel;D;2;Steel;2;500 x 300 mm"},
                     System.IO.File.ReadAllLines(s.File("out/Parts list-Frame.csv")).Take(3))
        form.chkCreateCSV.Checked = False
        Assert.Equal("Parts list name", form.txtCSVfilename.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub ASinglePartIsExportedWithItsNameFromTheSettings()
        Dim s As New Session("Bracket.ipt")
        Session.Settings.SetFileName = 1
        Session.Settings.FileName2Status = True
        ' Part 1 (File name) is on by default. Parts 2 (Part nr.) and 7 (Dimensions) are added,
        ' and the spaces are dropped from "125.4 x 82.6 mm". The result is
        ' Bracket_BR-100_125.4x82.6mm. A single part's final message has no file count.
        Session.Settings.FileName7Status = "True"
        Dim form = ToFolder(s)
        Assert.Equal({"MatProp 2011: Finished!" & vbCrLf}, Export(form))
        Assert.StartsWith("FLAT PATTERN DXF?AcadVersion=R12&", Format(s.File("out/Bracket_BR-100_125.4x82.6mm.dxf")))
        form.Close()
    End Sub

    <Fact>
    Public Sub StepModelsGoThroughTheStepTranslator()
        Dim s As New Session("Frame.iam")
        Dim form = ToFolder(s)
        form.rbnExportOptionsSTEP.Checked = True
        Export(form)
        Assert.Equal(3, Directory.GetFiles(s.File("out"), "*.stp").Length)
        ' Each STEP file is written from the part document itself with protocol option 3. The
        ' second session shows that a single active part is exported the same way.
        Assert.Equal({"STEP written by the CAD host stand-in", "Document: " & s.File("Bracket.ipt"), "Options: ApplicationProtocolType=3"}, System.IO.File.ReadAllLines(s.File("out/Bracket.stp")))
        form.Close()

        Dim p As New Session("Plate.ipt")
        form = ToFolder(p)
        form.rbnExportOptionsSTEP.Checked = True
        Export(form)
        Assert.True(System.IO.File.Exists(p.File("out/Plate.stp")))
        form.Close()
    End Sub

    <Fact>
    Public Sub ApplyWritesTheExportPropertiesOfAPart()
        Dim s As New Session("Bracket.ipt")
        Dim form = s.Dialog()
        ' Apply stays disabled until something changes. Click goes through OnClick, as a user's
        ' click does. After Apply writes the four properties to the part's custom property set,
        ' Apply is disabled again.
        Assert.False(form.btnApply.Enabled)
        form.chkEnableBendLines.Checked = False
        Click(form.chkPolyLine)
        Assert.True(form.btnApply.Enabled)
        form.btnApply.PerformClick()
        Assert.False(form.btnApply.Enabled)
        Dim custom = s.Host.ActiveDocument.PropertySets.Item("{D5CDD505-2E9C-101B-9397-08002B2CF9AE}")
        ' Bendlines was unticked above and Featurelines is off by default. Polylines is on after
        ' the click, and ExceptFromExport keeps its False.
        Assert.Equal({False, False, True, False}, {"Bendlines", "Featurelines", "Polylines", "ExceptFromExport"}.Select(Function(n) custom.Item(n).Value))
        form.Close()
    End Sub

    <Fact>
    Public Sub SelectAllTicksAndUnticksEveryRow()
        Dim s As New Session("Frame.iam")
        Dim form = s.Dialog()
        form.chkSelectAll.Checked = True
        Assert.All(form.DataGridView1.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal(True, r.Cells(1).Value))
        form.chkSelectAll.Checked = False
        Assert.All(form.DataGridView1.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal(False, r.Cells(1).Value))
        form.Close()
    End Sub

    <Fact>
    Public Sub TheContextMenuOpensThePartOrItsDrawing()
        Dim s As New Session("Frame.iam")
        Dim form As New SheetMetal()
        ' ShowDialog returns only once the dialog is gone. The answer does not close it, so the
        ' menu item itself must close the dialog for this call to return. The answer runs on a
        ' timer tick after the dialog appears, when its rows exist.
        Answering(Sub() form.ShowDialog(), Sub(f)
                                               form.DataGridView1.CurrentCell = Row(form, "Plate").Cells(0)
                                               form.tsmiOpenPart.PerformClick()
                                           End Sub)
        Assert.Equal(s.File("Plate.ipt"), s.Host.ActiveDocument.FullFileName)
        s.Host.ActiveDocument.Close()

        For Each part In {"Bracket", "Panel"}
            form = New SheetMetal()
            ' A part's drawing is looked for under the part's own name: Bracket.idw next to
            ' Bracket, Panel.dwg in Sub.
            Dim drawing = If(part = "Bracket", s.File("Bracket.idw"), s.File("Sub/Panel.dwg"))
            Answering(Sub() form.ShowDialog(), Sub(f)
                                                   form.DataGridView1.CurrentCell = Row(form, part).Cells(0)
                                                   form.tsmiOpenDrawing.PerformClick()
                                               End Sub)
            Assert.Equal(drawing, s.Host.ActiveDocument.FullFileName)
            ' Each opened document is closed, so the next dialog lists the assembly again.
            s.Host.ActiveDocument.Close()
        Next
    End Sub

    <Fact>
    Public Sub TheLocationAndTypeControlsFollowTheChoice()
        Dim s As New Session("Frame.iam")
        Dim form = s.Dialog()
        form.rbnFlatPatternFolder.Checked = True
        ' The folder option enables the folder box, browse button and CSV, and disables the
        ' subfolder controls. The location option reverses this. The subfolder text box also needs
        ' its check box ticked.
        Assert.Equal({True, True, True, False, False}, {form.txtFlatPatternMap.Enabled, form.btnFlatPatternMap.Enabled, form.chkCreateCSV.Enabled, form.chkFlatPatternSubFolders.Enabled, form.txtFlatPatternSubFolder.Enabled})
        form.rbnFlatPatternLocation.Checked = True
        Assert.Equal({False, False, False, True}, {form.txtFlatPatternMap.Enabled, form.btnFlatPatternMap.Enabled, form.chkCreateCSV.Enabled, form.chkFlatPatternSubFolders.Enabled})
        form.chkFlatPatternSubFolders.Checked = True
        Assert.True(form.txtFlatPatternSubFolder.Enabled)
        form.rbnExportOptionsPDF.Checked = True
        ' PDF disables the file name group, and STEP enables it again.
        Assert.False(form.grpFilename.Enabled)
        form.rbnExportOptionsSTEP.Checked = True
        Assert.True(form.grpFilename.Enabled)
        Assert.NotNull(form.picSheetMetal.Image)

        form.rbnFlatPatternFolder.Checked = True
        form.txtFlatPatternMap.Text = "kept"
        ' Cancelling the folder browser keeps the typed path. Accepting it copies SelectedPath
        ' into the box.
        Answering(Sub() form.btnFlatPatternMap.PerformClick(), Sub(f) f.CancelButton.PerformClick())
        Assert.Equal("kept", form.txtFlatPatternMap.Text)
        form.fdbFlatPatternExport.SelectedPath = s.Folder
        Answering(Sub() form.btnFlatPatternMap.PerformClick(), Sub(f) f.AcceptButton.PerformClick())
        Assert.Equal(s.Folder, form.txtFlatPatternMap.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub TheOpenButtonShowsTheExportFolder()
        Dim s As New Session("Frame.iam")
        Dim form = ToFolder(s)
        ' The button is forced on so the click reaches its handler. The test passes if the click
        ' throws nothing.
        form.btnOpenFlatPatternFolder.Enabled = True
        form.btnOpenFlatPatternFolder.PerformClick()
        form.Close()
    End Sub

    <Fact>
    Public Sub ExportToCsvWritesTheTickedRows()
        Dim s As New Session("Frame.iam")
        Dim form = ToFolder(s)
        ' Called directly, without ticking CSV, it writes "Parts list Frame.csv" (a space, no
        ' hyphen). Its 4 lines are a header plus the three rows ticked by default.
        form.ExportToCSV()
        Assert.Equal(4, System.IO.File.ReadAllLines(s.File("out/Parts list Frame.csv")).Length)
        form.Close()
    End Sub

    <Fact>
    Public Sub HelpWithoutItsFileSaysSo()
        Dim s As New Session("Frame.iam")
        Dim form = s.Dialog()
        ' The missing help file is reported in a message whose text starts with a line break.
        Assert.Equal({vbCrLf & "MatProp 2011: Unable to find help file"}, Answering(Sub() form.btnHelp.PerformClick()))
        form.Close()
    End Sub
End Class
