' Lists the parts of the open assembly in a grid and drives their flat-pattern export from the
' form's option controls. AllPartsRead fills the grid in two passes over the assembly's referenced
' documents: the first adds one row per part, and the second fills drawing icons and Export ticks
' by a running row counter. The second pass therefore relies on both passes using the same
' document order and the same filters. Export buttons save the folder settings, and the PDF route
' must pass LicenseCheck before AllPartsWrite or SheetMetalWrite runs. The remaining handlers
' enable or disable dependent controls and store the four export flags as custom properties.
Imports Inventor
Imports System.IO
Imports InventorMatProp2.InventorMatProp2

Partial Public Class SheetMetal
    Inherits System.Windows.Forms.Form

    '******************** List of parts on block opening *******************************

    Public Sub AllPartsRead()
        ' rownr starts at zero and is only advanced in the second pass, so it always points at the
        ' next grid row that still needs its icon.
        Dim i, j, rownr As Long
        
        ' With no saved document name the sub does nothing at all and the grid stays as it was.
        If oDoc.FullDocumentName = "" Then 'No Name? no document open

        Else
            ' Both arrays are sized by the library call below; the later loops only use
            ' LibraryNames.
            Dim LibraryPaths(0) As String
            Dim LibraryNames(0) As String
            ' Read libraries
            Dim FL As Inventor.FileLocations = StandardAddInServer.IV.FileLocations
            ' i receives the number of library folders, and LibraryNames their names, which are
            ' used to leave library parts out.
            FL.Libraries(i, LibraryNames, LibraryPaths)

            ' Only assemblies are listed; a part or drawing as active edit document leaves the
            ' grid untouched.
            If StandardAddInServer.IV.ActiveEditDocument.DocumentType = DocumentTypeEnum.kAssemblyDocumentObject Then
                DataGridView1.Height = 242
                grpExportProperties.Visible = False
                Dim AD As Inventor.AssemblyDocument = StandardAddInServer.IV.ActiveDocument
                Dim oDocs As Inventor.DocumentsEnumerator = AD.AllReferencedDocuments


                DataGridView1.ColumnCount = 5
                DataGridView1.Columns(0).Name = "File Name"
                DataGridView1.Columns(0).Width = 80
                DataGridView1.Columns(1).Name = "Description"
                DataGridView1.Columns(2).Name = "Rev"
                DataGridView1.Columns(2).Width = 26
                DataGridView1.Columns(3).Name = "Qty"
                DataGridView1.Columns(3).Width = 34
                DataGridView1.Columns(4).Name = "Material"
                DataGridView1.Columns(4).Width = 100
                Dim Document As Inventor.Document

                ' First pass: one row per referenced document that has occurrences and is not in a
                ' library, holding name, description, revision, quantity and material.
                For Each Document In oDocs

                    Dim partfilename As String
                    Dim Description, Material, Revision As String

                    partfilename = Document.FullFileName
                    ' Read property values from the property sets.
                    opropset_summary = Document.PropertySets.Item("{F29F85E0-4FF9-1068-AB91-08002B27B3D9}")
                    opropset_design = Document.PropertySets.Item("{32853F0F-3444-11D1-9E93-0060B03C1CA6}")

                    ' The summary and design-tracking sets are fetched by their fixed GUIDs above;
                    ' Description and Material come from the design set, Revision from the summary
                    ' set.
                    Description = opropset_design.Item("Description").Value
                    Material = opropset_design.Item("Material").Value
                    Revision = opropset_summary.Item("Revision Number").Value

                    ' Use AllReferencedOccurrences method to get a list of occurrences of
                    ' the part file.
                    Dim referencedOccurrences As ComponentOccurrencesEnumerator = AD.ComponentDefinition.Occurrences.AllReferencedOccurrences(Document)
                    ' Library test is a plain substring match on the full path, so a library named
                    ' "Standard" also marks any part whose path merely contains "Standard".
                    Dim InLibrary As Boolean = False
                    If LibraryNames.Length > 0 Then
                        InLibrary = False
                        For i = 0 To LibraryNames.Length - 1
                            If partfilename.Contains(LibraryNames(i)) Then
                                InLibrary = True
                            End If
                        Next
                    End If
                    ' Documents with no occurrence returned here, for example ones referenced only
                    ' indirectly, get no row; the occurrence count becomes the Qty text.
                    If referencedOccurrences.Count > 0 Then
                        Dim FileTextNew As String = IO.Path.GetFileNameWithoutExtension(partfilename)
                        Dim Partdata() As String = {FileTextNew, Description, Revision, CStr(referencedOccurrences.Count), Material}
                        If InLibrary = True Then
                            'do nothing
                        Else
                            DataGridView1.Rows.Add(Partdata)
                        End If
                    End If

                Next
                Dim checkboxcolumn As New DataGridViewCheckBoxColumn()
                ' Inserting at index 1 shifts Description, Rev, Qty and Material to cells 2 to 5,
                ' which is why later code uses Cells(1) for Export and Cells(6) for the drawing
                ' icon; DisplayIndex 0 only moves it visually to the front.
                DataGridView1.Columns.Insert(1, checkboxcolumn)
                checkboxcolumn.HeaderText = "Export"
                checkboxcolumn.Name = "Export"
                checkboxcolumn.DisplayIndex = 0
                checkboxcolumn.Width = 48
                checkboxcolumn.MinimumWidth = 48
                checkboxcolumn.Resizable = DataGridViewTriState.[False]

                Dim Imagecolumn As New DataGridViewImageColumn()
                DataGridView1.Columns.Insert(6, Imagecolumn)
                Imagecolumn.HeaderText = "dwg"
                Imagecolumn.Name = "dwg"
                Imagecolumn.DisplayIndex = 6
                Imagecolumn.Width = 42
                Imagecolumn.Resizable = DataGridViewTriState.[False]

                ' Second pass: repeats the first pass's filter, checking library membership before
                ' the occurrence count, so the same documents qualify in the same order and rownr
                ' matches the row added for each.
                For Each Document In oDocs

                    Dim partfilename As String
                    Dim Tekeningnaam, TKIdw As String
                    Dim ImgDwgDraw As System.Drawing.Icon
                    Dim ImgIdwDraw As System.Drawing.Bitmap
                    Dim ImgNothing As System.Drawing.Icon
                    partfilename = Document.FullFileName
                    ' Drawing files are looked for beside the part with the same base name, e.g.
                    ' C:\P\Bracket.ipt gives C:\P\Bracket.idw and C:\P\Bracket.dwg.
                    TKIdw = IO.Path.GetDirectoryName(partfilename) & "\" & IO.Path.GetFileNameWithoutExtension(partfilename) & ".idw"
                    Tekeningnaam = IO.Path.GetDirectoryName(partfilename) & "\" & IO.Path.GetFileNameWithoutExtension(partfilename) & ".dwg"

                    ImgDwgDraw = My.Resources.InventorDwg
                    ImgIdwDraw = My.Resources.InventorIDW
                    ImgNothing = My.Resources._Nothing

                    ' Use AllReferencedOccurrences method to get a list of occurrences of
                    ' the part file.
                    Dim referencedOccurrences As ComponentOccurrencesEnumerator = AD.ComponentDefinition.Occurrences.AllReferencedOccurrences(Document)
                    Dim InLibrary As Boolean = False
                    If LibraryNames.Length > 0 Then
                        InLibrary = False
                        For j = 0 To LibraryNames.Length - 1
                            If partfilename.Contains(LibraryNames(j)) Then
                                InLibrary = True
                            End If
                        Next
                    End If
                    If InLibrary = True Then
                        'do nothing
                    Else

                        If referencedOccurrences.Count > 0 Then
                            ' An .idw takes precedence over a .dwg; either one pre-ticks the
                            ' Export box, while parts without a drawing stay unticked.
                            If System.IO.File.Exists(TKIdw) Then
                                DataGridView1.Rows.Item(rownr).Cells(6).Value = ImgIdwDraw
                                DataGridView1.Rows.Item(rownr).Cells(1).Value = True
                            ElseIf System.IO.File.Exists(Tekeningnaam) Then
                                DataGridView1.Rows.Item(rownr).Cells(6).Value = ImgDwgDraw.ToBitmap
                                DataGridView1.Rows.Item(rownr).Cells(1).Value = True
                            Else
                                DataGridView1.Rows.Item(rownr).Cells(6).Value = ImgNothing.ToBitmap
                            End If
                            rownr = rownr + 1
                        End If
                    End If
                Next
                ' Sorting by file name must come after the rownr-based fill, since sorting
                ' reorders the rows that the counter indexes.
                DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                DataGridView1.CurrentCell = DataGridView1.Item(0, 0)


                ' The status text and progress bar range are set from the number of listed parts,
                ' e.g. 12 rows gives "12 Files" and a 0 to 12 bar advancing one step per file.
                If rownr > 0 Then
                    TSFileStatusExport.Text = CStr(rownr) & " Files"
                    TSProgressBar1.Minimum = 0
                    TSProgressBar1.Maximum = CInt(rownr)
                    TSProgressBar1.Step = 1

                Else
                    Exit Sub
                End If


            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds an export folder per referenced document from the location options, then acts on the
    ''' chosen format; with PDF, GeneratePDF is called once with the folder derived from the first
    ''' document and the sub returns.
    ''' </summary>
    Public Sub AllPartsWrite()

        If StandardAddInServer.IV.ActiveEditDocument.DocumentType = DocumentTypeEnum.kAssemblyDocumentObject Then
            Dim AD As Inventor.AssemblyDocument = StandardAddInServer.IV.ActiveDocument
            Dim oDocs As Inventor.DocumentsEnumerator = AD.AllReferencedDocuments

            Dim Document As Inventor.Document

            For Each Document In oDocs

                Dim partfilename As String
                Dim FlatPatExpPath As String

                partfilename = Document.FullFileName

                If rbnFlatPatternLocation.Checked = True Then

                    If chkFlatPatternSubFolders.Checked = True Then
                        ' The subfolder is created before its name is checked; with an empty name
                        ' the path is the part's own folder, which already exists, and the message
                        ' below then stops the export.
                        If Directory.Exists(IO.Path.GetDirectoryName(partfilename) & "\" & txtFlatPatternSubFolder.Text) = False Then
                            Directory.CreateDirectory(IO.Path.GetDirectoryName(partfilename) & "\" & txtFlatPatternSubFolder.Text)
                        End If

                        If txtFlatPatternSubFolder.Text = "" Then
                            MessageBox.Show("No export folder!", "FlatPattern export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            FlatPatExpPath = IO.Path.GetDirectoryName(partfilename) & "\" & txtFlatPatternSubFolder.Text & "\"
                        End If
                    Else
                        FlatPatExpPath = IO.Path.GetDirectoryName(partfilename) & "\"
                    End If
                Else
                    ' A missing fixed folder clears the text box and aborts the whole export, not
                    ' just this document.
                    If Directory.Exists(txtFlatPatternMap.Text) = False Then
                        txtFlatPatternMap.Text = ""
                        MessageBox.Show("Export folder does not exist", "FlatPattern export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        FlatPatExpPath = txtFlatPatternMap.Text & "\"
                    End If
                End If

                If rbnExportOptionsSTEP.Checked = True Then
                ElseIf rbnExportOptionsPDF.Checked = True Then
                    GeneratePDF(FlatPatExpPath)
                    Exit Sub
                End If
            Next

        End If

    End Sub


    ' ****************** End of Block open actions *******************************************

    Private Sub btnFlatPatternMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFlatPatternMap.Click
        With fdbFlatPatternExport
            .Description = "Select folder to store exported files"
            .ShowNewFolderButton = True
            .RootFolder = System.Environment.SpecialFolder.Desktop

            .ShowDialog()

            ' VB's = Nothing comparison also matches an empty string, so cancelling with no
            ' previous selection leaves the text box unchanged.
            If .SelectedPath = Nothing Then
                Exit Sub
            Else
                txtFlatPatternMap.Text = .SelectedPath
            End If
        End With
    End Sub
    Private Sub btnExportFlatPattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportFlatPattern.Click

        ' PDF export goes through LicenseCheck, which saves the settings and dispatches the export
        ' itself; the other formats save the settings here and call SheetMetalWrite directly.
        If rbnExportOptionsPDF.Checked = True Then
            LicenseCheck()
            Exit Sub
        Else
            ' Folder and location choice are persisted before exporting so they are restored the
            ' next time the form opens.
            My.Settings.FlatPatternlocatie = txtFlatPatternMap.Text
            My.Settings.FlatPatternCheck = rbnFlatPatternLocation.Checked
            My.Settings.Save()
        End If

        SheetMetalWrite()

    End Sub
    Sub LicenseCheck()
        ' The key file is read from a fixed folder under the common application data path shared
        ' by all users.
        Dim Ads_All = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData).ToString & "\ValreRia\MatProp 2011"
        If System.IO.File.Exists(Ads_All & "\Licensekey.mplic") Then

            Dim myLicense As New System.IO.StreamReader(Ads_All & "\Licensekey.mplic", False)
            Dim VeriTest As New SecurityManager
            ' Only a key accepted by CheckKey lets the export run; a rejected key and a missing
            ' file both open the Activation dialog instead.
            If VeriTest.CheckKey(myLicense.ReadToEnd) Then
                myLicense.Close()
                My.Settings.FlatPatternlocatie = txtFlatPatternMap.Text
                My.Settings.FlatPatternCheck = rbnFlatPatternLocation.Checked
                My.Settings.Save()
                ' The toolbar combo's text picks the route: "All Parts" exports from the assembly
                ' list, anything else uses the sheet-metal export.
                If tsCB0.Text = "All Parts" Then
                    AllPartsWrite()
                Else
                    SheetMetalWrite()
                End If
            Else
                myLicense.Close()
                Dim Replacement As New Activation
                Replacement.ShowDialog()
            End If

        Else
            'Key file does not exists, ask for license number
            Dim Replacement As New Activation
            Replacement.ShowDialog()
        End If
    End Sub

    Private Sub rbnFlatPatternFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnFlatPatternFolder.CheckedChanged
        ' Exporting to a fixed folder disables the per-part subfolder options and allows the CSV
        ' list, which ExportToCSV writes into that folder.
        txtFlatPatternMap.Enabled = True
        btnFlatPatternMap.Enabled = True
        txtFlatPatternSubFolder.Enabled = False
        chkFlatPatternSubFolders.Enabled = False
        chkCreateCSV.Enabled = True
    End Sub

    Private Sub rbnFlatPatternLocation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnFlatPatternLocation.CheckedChanged
        txtFlatPatternMap.Enabled = False
        btnFlatPatternMap.Enabled = False
        ' Only the checkbox is enabled here; the subfolder text box follows that checkbox through
        ' its own handler.
        chkFlatPatternSubFolders.Enabled = True
        chkCreateCSV.Enabled = False
    End Sub

    Private Sub chkFlatPatternSubFolders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlatPatternSubFolders.CheckedChanged
        If chkFlatPatternSubFolders.Checked = True Then
            txtFlatPatternSubFolder.Enabled = True
        Else
            txtFlatPatternSubFolder.Enabled = False
        End If
    End Sub

    Private Sub rbnExportOptionsDWG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnExportOptionsDWG.CheckedChanged
        ' Each format option swaps the preview image; formats with a configurable file name enable
        ' grpFilename, while PDF and DWF disable it.
        picSheetMetal.Image = My.Resources.DWG.ToBitmap()
        grpFilename.Enabled = True
    End Sub
    Private Sub rbnExportOptionsDXF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnExportOptionsDXF.CheckedChanged
        picSheetMetal.Image = My.Resources.DXF.ToBitmap()
        grpFilename.Enabled = True
    End Sub
    Private Sub rbnExportOptionsSTEP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnExportOptionsSTEP.CheckedChanged
        picSheetMetal.Image = My.Resources._STEP.ToBitmap()
        grpFilename.Enabled = True
    End Sub
    Private Sub rbnExportOptionsPDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnExportOptionsPDF.CheckedChanged
        picSheetMetal.Image = My.Resources.PDF.ToBitmap
        grpFilename.Enabled = False
    End Sub
    Private Sub rbnExportOptionsDWF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        picSheetMetal.Image = My.Resources.DWF.ToBitmap
        grpFilename.Enabled = False
    End Sub
    Private Sub chkEnableBendLines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableBendLines.Click
        ' Each export-flag click only marks pending changes; nothing is written until Apply is
        ' pressed.
        btnApply.Enabled = True
    End Sub
    Private Sub chkEnableFeatureLines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableFeatureLines.Click
        btnApply.Enabled = True
    End Sub
    Private Sub chkPolyLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPolyLine.Click
        btnApply.Enabled = True
    End Sub
    Private Sub chkExceptFromExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExceptFromExport.Click
        btnApply.Enabled = True
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' bExitFlag is cleared before closing, and any exception raised while closing is shown
            ' as a warning rather than propagated.
            bExitFlag = False
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Sheet Metal Export", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        'Add custom property for special export features
        Dim bolBendlines As Boolean = chkEnableBendLines.Checked
        ' When Add throws, for example because the property name already exists in the set, the
        ' Catch path updates the existing property instead, so either way "Bendlines" ends up
        ' holding the box's state.
        Try
            invProperty = invCustomPropertySet.Add(bolBendlines, "Bendlines")
        Catch ex As Exception
            invCustomPropertySet.Item("Bendlines").Value = chkEnableBendLines.Checked
        End Try
        Dim bolFeaturelines As Boolean = chkEnableFeatureLines.Checked
        Try
            invProperty = invCustomPropertySet.Add(bolFeaturelines, "Featurelines")
        Catch ex As Exception
            invCustomPropertySet.Item("Featurelines").Value = chkEnableFeatureLines.Checked
        End Try
        Dim bolPolylines As Boolean = chkPolyLine.Checked
        Try
            invProperty = invCustomPropertySet.Add(bolPolylines, "Polylines")
        Catch ex As Exception
            invCustomPropertySet.Item("Polylines").Value = chkPolyLine.Checked
        End Try

        ' Same add-or-update pattern as the three flags above, storing the exclusion choice as
        ' "ExceptFromExport".
        Dim bolExceptOk As Boolean = chkExceptFromExport.Checked
        Try
            invProperty = invCustomPropertySet.Add(bolExceptOk, "ExceptFromExport")
        Catch ex As Exception
            invCustomPropertySet.Item("ExceptFromExport").Value = chkExceptFromExport.Checked
        End Try
        ' Apply is disabled again until another flag checkbox is clicked.
        btnApply.Enabled = False
    End Sub
    Public Sub ExportToCSV()

        ' The list is named after the active document in the fixed export folder, e.g. folder
        ' C:\Out and Frame.iam give "C:\Out\Parts list Frame.csv", and any existing file is
        ' overwritten.
        Dim sw As New StreamWriter(txtFlatPatternMap.Text + "\Parts list " + IO.Path.GetFileNameWithoutExtension(oDoc.FullFileName) + ".csv", False)
        sw.WriteLine("Part Number;Revision;Qty;Material;Thickness;Dimensions")

        For i As Integer = 0 To DataGridView1.RowCount - 1
            ' Only rows whose Export cell is ticked are written; a cell never set holds Nothing,
            ' which VB compares as False, so that row is skipped.
            If DataGridView1.Rows(i).Cells(1).Value = True Then
                ' Cells are written in the order 0, 2, 3, 5, 4, 6, separated by semicolons to
                ' match the header line.
                sw.WriteLine(DataGridView1.Rows(i).Cells(0).Value & ";" & DataGridView1.Rows(i).Cells(2).Value & ";" & DataGridView1.Rows(i).Cells(3).Value & ";" & DataGridView1.Rows(i).Cells(5).Value & ";" & DataGridView1.Rows(i).Cells(4).Value & ";" & DataGridView1.Rows(i).Cells(6).Value)
            End If
        Next

        sw.Close()

    End Sub

End Class
