''' <summary>The settings dialog: what it shows, how it moves the name parts, and what it saves.</summary>
Public Class SettingsTests

    Private Shared Function Parts(ByVal Dialog As MatPropSettings) As String()
        ' Reads the seven name parts in list order and marks each ticked one with "+", for example
        ' "Part nr.+".
        Return Enumerable.Range(0, 7).Select(Function(i) CStr(Dialog.chkSheetMetalFileName.Items(i)) & If(Dialog.chkSheetMetalFileName.GetItemChecked(i), "+", "")).ToArray()
    End Function

    <Fact>
    Public Sub TheSettingsDialogShowsMovesAndSavesTheSettingsTheExportUses()
        Dim s As New Session("Bracket.ipt")
        Session.Settings.FileName1 = "Part nr."
        Session.Settings.FileName2 = "File name"
        Session.Settings.FileName2Status = True
        ' SetFileName 1 selects extended names, which enables the part list and the move buttons.
        Session.Settings.SetFileName = 1
        Dim sheet = s.Dialog()
        Dim shown, moved As String(), seen As Object() = Nothing, buttons As Boolean() = Nothing
        Answering(Sub() sheet.SettingsToolStripMenuItem.PerformClick(),
                  Sub(f)
                      Dim d = CType(f, MatPropSettings)
                      shown = Parts(d)
                      seen = {d.txtLayerNameContour.Text, d.btnColorContour.BackColor.ToArgb(), d.txtLayerNameBend.Text, d.btnColorBend.BackColor.ToArgb(), d.chkSetPolyline.Checked, d.rbnFileNameExtended.Checked, d.chkSheetMetalFileName.Enabled, d.btnMoveUp2.Enabled}
                      ' Moving index 1 up puts "File name" first. Index 2 is then Revision, and
                      ' moving it down swaps it with Material.
                      d.chkSheetMetalFileName.SelectedIndex = 1
                      d.btnMoveUp2.PerformClick()
                      d.chkSheetMetalFileName.SelectedIndex = 2
                      d.btnMoveDown2.PerformClick()
                      moved = Parts(d)
                      ' The colour dialog is answered by setting its colour. Setting DialogResult
                      ' closes the modal dialog with OK.
                      Answering(Sub() d.btnColorContour.PerformClick(), Sub(c)
                                                                            d.dlgSheetMetal.Color = Color.Red
                                                                            c.DialogResult = DialogResult.OK
                                                                        End Sub)
                      d.txtLayerNameBend.Text = "Bends"
                      ' Apply saves and disables both Apply and OK until the next change. Cancel
                      ' afterwards keeps what Apply saved.
                      d.btnApplySettings.PerformClick()
                      buttons = {d.btnApplySettings.Enabled, d.btnOkSettings.Enabled}
                      d.btnCancelSettings.PerformClick()
                  End Sub)
        Assert.Equal({"Part nr.+", "File name+", "Revision", "Material", "Qty", "Thickness", "Dimensions"}, shown)
        Assert.Equal(New Object() {"Contour", Color.White.ToArgb(), "Etch", Color.Yellow.ToArgb(), False, True, True, True}, seen)
        Assert.Equal({"File name+", "Part nr.+", "Material", "Revision", "Qty", "Thickness", "Dimensions"}, moved)
        Assert.Equal({False, False}, buttons)
        ' The saved order follows the moves: File name, Part nr., Material, Revision.
        Assert.Equal({"File name", "Part nr.", "Material", "Revision"}, {Session.Settings.FileName1, Session.Settings.FileName2, Session.Settings.FileName3, Session.Settings.FileName4})
        Assert.Equal(Color.Red.ToArgb(), Session.Settings.ContourColor.ToArgb())

        sheet.rbnFlatPatternLocation.Checked = True
        Answering(Sub() sheet.btnExportFlatPattern.PerformClick())
        ' The export reads the saved settings. File name and Part nr. give Bracket_BR-100, and the
        ' third line carries red as 255;0;0 and the new bend layer.
        Dim format = System.IO.File.ReadAllLines(s.File("Bracket_BR-100.dxf"))(2)
        Assert.Contains("&OuterProfileLayerColor=255;0;0", format)
        Assert.Contains("&BendUpLayer=Bends", format)
        sheet.Close()
    End Sub

    <Fact>
    Public Sub OkNeedsANamePartAndCancelSavesNothing()
        Dim s As New Session("Frame.iam")
        Dim d As New MatPropSettings()
        Dim messages As List(Of String) = Nothing
        Answering(Sub() d.ShowDialog(), Sub(f)
                                            ' Unticking File name leaves no part ticked. The click
                                            ' lets OK run, and OK then refuses with a message and
                                            ' saves nothing.
                                            d.chkSheetMetalFileName.SetItemChecked(0, False)
                                            Click(d.chkSheetMetalFileName)
                                            d.txtLayerNameContour.Text = "Outline"
                                            messages = Answering(Sub() d.btnOkSettings.PerformClick())
                                        End Sub)
        ' Line breaks are reduced to vbLf, so the message compares the same whichever break the
        ' code uses.
        Assert.Equal({"MatProp 2011: No options selected!" & vbLf & "Please select at least 1 option"}, messages.Select(Function(m) m.Replace(vbCrLf, vbLf)))
        Assert.Equal("Contour", Session.Settings.ContourLayerName)

        d = New MatPropSettings()
        Answering(Sub() d.ShowDialog(), Sub(f)
                                            d.txtLayerNameContour.Text = "Outline"
                                            ' Cancel without Apply drops the typed layer name.
                                            d.btnCancelSettings.PerformClick()
                                        End Sub)
        Assert.Equal("Contour", Session.Settings.ContourLayerName)

        d = New MatPropSettings()
        Answering(Sub() d.ShowDialog(), Sub(f)
                                            d.txtLayerNameContour.Text = "Outline"
                                            ' With a part still ticked, OK saves the layer name
                                            ' and closes the dialog.
                                            Click(d.chkSheetMetalFileName)
                                            d.btnOkSettings.PerformClick()
                                        End Sub)
        Assert.Equal("Outline", Session.Settings.ContourLayerName)
        Assert.False(d.Visible)
    End Sub

    <Fact>
    Public Sub OneKeystrokeInANameLetsItBeSaved()
        Dim s As New Session("Bracket.ipt")
        ' SetFileName 2 makes the property name box usable, so all three boxes can take a
        ' keystroke.
        Session.Settings.SetFileName = 2
        Dim d As New MatPropSettings()
        Dim enabled As New List(Of Boolean)
        Answering(Sub() d.ShowDialog(), Sub(f)
                                            For Each box In {d.txtLayerNameContour, d.txtLayerNameBend, d.txtDOSname}
                                                ' The caret is placed at the end, so each keystroke
                                                ' appends "x" to the saved value.
                                                box.SelectionStart = box.TextLength
                                                Keystroke(box, "x"c)
                                                ' Each single keystroke must enable both Apply and
                                                ' OK, and Apply then saves it.
                                                enabled.Add(d.btnApplySettings.Enabled And d.btnOkSettings.Enabled)
                                                d.btnApplySettings.PerformClick()
                                            Next
                                            d.btnCancelSettings.PerformClick()
                                        End Sub)
        Assert.Equal({True, True, True}, enabled)
        Assert.Equal({"Contourx", "Etchx", "x"}, {Session.Settings.ContourLayerName, Session.Settings.BendLayerName, Session.Settings.DOSname})
    End Sub

    <Fact>
    Public Sub TheFirstExportKeepsTheDefaultSettings()
        Dim s As New Session("Bracket.ipt")
        ' Deleting this test assembly's user.config files and reloading makes the settings start
        ' without saved user values.
        For Each config In Directory.GetFiles(System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData), "user.config", SearchOption.AllDirectories)
            If config.Contains("InventorMatProp2.Tests") Then System.IO.File.Delete(config)
        Next
        Session.Settings.Reload()
        Dim sheet = s.Dialog()
        Answering(Sub() sheet.btnExportFlatPattern.PerformClick())
        sheet.Close()
        ' The reload after the export reads what the export saved. The first export must write the
        ' default layers, colours and name parts, not empty values.
        Session.Settings.Reload()
        Assert.Contains("&OuterProfileLayer=Contour&InteriorProfilesLayer=Contour&OuterProfileLayerColor=255;255;255", System.IO.File.ReadAllLines(s.File("Bracket.dxf"))(2))
        Assert.Equal(New Object() {"Contour", Color.White, "Etch", Color.Yellow, "File name", True, "Part nr.", False},
                     {Session.Settings.ContourLayerName, Session.Settings.ContourColor, Session.Settings.BendLayerName, Session.Settings.BendColor, Session.Settings.FileName1, Session.Settings.FileName1Status, Session.Settings.FileName2, Session.Settings.FileName2Status})
    End Sub
End Class
