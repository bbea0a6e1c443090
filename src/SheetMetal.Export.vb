' Exports sheet-metal flat patterns from the active Inventor document to DXF, DWG or STEP files,
' or hands the job to GeneratePDF, as chosen by the form's radio buttons, check boxes and
' DataGridView1 rows. When an assembly is being edited, each referenced document with the matching
' SubType id is paired with grid rows by file name. Each ticked row is unfolded if needed, given a
' file name, checked against names already used in this run, exported, and can be appended to a
' semicolon-separated CSV summary. In any other case the part held in oDoc is exported alone, and
' grid row 0 supplies its naming and layer options. Layer names, colors and naming mode come from
' My.Settings, and CopiedCount and FailedCount feed the closing message.
Option Explicit On

Imports System.IO
Imports Inventor


Partial Public Class SheetMetal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one whole export pass. Several checks stop it part way with Exit Sub, and files written
    ''' before that point stay on disk.
    ''' </summary>
    Public Sub SheetMetalWrite()

        ' Incremented once for each ticked row that gets through naming and export. A failed
        ' overwrite is still counted here, and a kept existing file is taken back off, so the
        ' summary subtracts FailedCount.
        Dim CopiedCount As Long
        ' Counts overwrite attempts whose delete or write threw. Only the assembly branch updates
        ' it.
        Dim FailedCount As Long

        Dim oTranAddIn As Inventor.TranslatorAddIn
        ' The add-in is looked up once by its fixed id and shared by every part. Only the .stp
        ' path uses it, through HasSaveCopyAsOptions and SaveCopyAs.
        oTranAddIn = InventorMatProp2.StandardAddInServer.IV.ApplicationAddIns.ItemById("{90AF7F40-0C01-11D5-8E83-0010B541CD80}")   'STEP translator

        Dim DataIOFormat As String
        Dim DataIOFormatAndOptions As String
        Dim ContourColor As String
        Dim BendColor As String
        Dim strExtension As String
        ' Kept as a String so it can stay empty when nothing failed. The failure count is
        ' converted to text only for the message.
        Dim NotCopiedCount As String
        Dim oDataIO As Inventor.DataIO

        FailedCount = 0

        ' Collects the names of failed files. In the assembly branch each name goes on a new line.
        ' In the part branch it is replaced by a single sentence.
        Dim NotCopiedFiles As String = Nothing
        Dim NotCopiedMessage As String = Nothing

        ' Builds the color as decimal R;G;B text for the DXF/DWG options. For example, a color
        ' with R 255, G 0 and B 0 gives "255;0;0".
        ContourColor = My.Settings.ContourColor.R.ToString & ";" & My.Settings.ContourColor.G.ToString & ";" & My.Settings.ContourColor.B.ToString
        BendColor = My.Settings.BendColor.R.ToString & ";" & My.Settings.BendColor.G.ToString & ";" & My.Settings.BendColor.B.ToString

        DataIOFormat = Nothing
        strExtension = Nothing
        Dim oSMDefinition As SheetMetalComponentDefinition = Nothing

        ' Always built from the fixed-folder text box, even when flat patterns go next to each
        ' part. A folder of Export and a name of parts gives Export\parts.csv.
        Dim CsvFileName As String = txtFlatPatternMap.Text & "\" & txtCSVfilename.Text & ".csv"

        ' Assembly editing takes the multi-part branch. Every other document type falls to the
        ' Else branch, which works on oDoc.
        If InventorMatProp2.StandardAddInServer.IV.ActiveEditDocument.DocumentType = DocumentTypeEnum.kAssemblyDocumentObject Then    'active document is assembly


            Dim oRefDocs As DocumentsEnumerator
            Dim oPartDoc As Document
            Dim oAssemDoc As AssemblyDocument
            oAssemDoc = InventorMatProp2.StandardAddInServer.IV.ActiveEditDocument
            ' The export iterates over all documents the assembly references, including those
            ' reached through sub-assemblies. Quantities come from the grid, not from this list.
            oRefDocs = oAssemDoc.AllReferencedDocuments
            Dim csvWriter As StreamWriter

            ' VB sizes the array with an upper bound of RowCount, so there is one slot per grid
            ' row plus one. Slot j holds the export path used for row j. Unused slots are Nothing
            ' and cannot match a real path.
            Dim pPath(DataGridView1.RowCount) As String

            ' Opening with append False truncates any earlier CSV and writes only the header. Data
            ' rows are appended later, one per exported row.
            If chkCreateCSV.Checked = True Then
                csvWriter = New StreamWriter(CsvFileName, False)
                csvWriter.WriteLine("Part Number" & ";" & "Revision" & ";" & "Qty" & ";" & "Material" & ";" & "Thickness" & ";" & "Dimensions")
                csvWriter.Close()

            End If

            For Each oPartDoc In oRefDocs

                ' Documents with any other SubType are skipped, and they do not advance the
                ' progress bar.
                If oPartDoc.SubType = "{9C464203-9BAE-11D3-8BAD-0060B0CE6BB4}" Then

                    Dim ExportFileName As String = Nothing
                    Dim PartNr As String
                    Dim ActPartFullFileName As String
                    Dim strUnfoldDirectory As String

                    ' The Part Number in this property set feeds ExtendedFileName when SetFileName
                    ' is 1.
                    opropset_design = oPartDoc.PropertySets.Item("{32853F0F-3444-11D1-9E93-0060B03C1CA6}")

                    ' Stored in a shared field so the SetFileName 2 case below can read the custom
                    ' property named by DOSname.
                    invCustomPropertySet = oPartDoc.PropertySets.Item("{D5CDD505-2E9C-101B-9397-08002B2CF9AE}")

                    PartNr = opropset_design.Item("Part Number").Value
                    ActPartFullFileName = oPartDoc.FullFileName
                    oSMDefinition = CType(oPartDoc, PartDocument).ComponentDefinition

                    If oSMDefinition IsNot Nothing Then

                        Dim strActDocumentName As String = System.IO.Path.GetFileNameWithoutExtension(ActPartFullFileName)
                        oDataIO = oSMDefinition.DataIO

                        ' Decides the output folder for this part: beside the part file
                        ' (optionally in a subfolder) or the one fixed folder in
                        ' txtFlatPatternMap.
                        If rbnFlatPatternLocation.Checked = True Then

                            If chkFlatPatternSubFolders.Checked = True Then

                                ' This runs before the empty-text check. With empty text the path
                                ' is just the part's own folder, which already exists, so nothing
                                ' is created before the message and Exit Sub.
                                If Not Directory.Exists(System.IO.Path.GetDirectoryName(ActPartFullFileName) & "\" & txtFlatPatternSubFolder.Text) Then
                                    Directory.CreateDirectory(System.IO.Path.GetDirectoryName(ActPartFullFileName) & "\" & txtFlatPatternSubFolder.Text)
                                End If
                                If txtFlatPatternSubFolder.Text = "" Then
                                    MessageBox.Show("No export folder!", "FlatPattern export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                Else
                                    strUnfoldDirectory = System.IO.Path.GetDirectoryName(ActPartFullFileName) & "\" & txtFlatPatternSubFolder.Text & "\"
                                End If

                            Else
                                strUnfoldDirectory = System.IO.Path.GetDirectoryName(ActPartFullFileName) & "\"
                            End If

                        Else

                            ' This check is repeated for every part. A missing folder clears the
                            ' text box and ends the whole run without the summary message.
                            If Not Directory.Exists(txtFlatPatternMap.Text) Then
                                txtFlatPatternMap.Text = ""
                                MessageBox.Show("Export folder does not exist", "FlatPattern export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                strUnfoldDirectory = txtFlatPatternMap.Text & "\"

                            End If

                        End If

                        ' The same choice is made again for each part, and the result is identical
                        ' each time because only the radio buttons decide it.
                        If rbnExportOptionsDXF.Checked = True Then    'DXF
                            DataIOFormat = "FLAT PATTERN DXF?AcadVersion=R12"
                            strExtension = ".dxf"
                        ElseIf rbnExportOptionsDWG.Checked = True Then    'DWG
                            DataIOFormat = "FLAT PATTERN DWG?AcadVersion=2000"
                            strExtension = ".dwg"
                        ElseIf rbnExportOptionsSTEP.Checked = True Then
                            ' STEP leaves DataIOFormat unset because the translator path below
                            ' never uses the option string.
                            strExtension = ".stp"
                        ElseIf rbnExportOptionsPDF.Checked = True Then
                            ' The PDF case passes the first part's folder to GeneratePDF and
                            ' leaves the method, so no per-part export or summary follows.
                            GeneratePDF(strUnfoldDirectory)
                            Exit Sub
                        End If

                        ' Rebuilt for each part, so the polyline and bend options appended for a
                        ' row start from this base again on the next part. For example, layer
                        ' CONTOUR and color 255;0;0 give "FLAT PATTERN
                        ' DXF?AcadVersion=R12&OuterProfileLayer=CONTOUR&InteriorProfilesLayer=CONTOUR&OuterProfileLayerColor=255;0;0&…".
                        DataIOFormatAndOptions = DataIOFormat & _
                        "&OuterProfileLayer=" & My.Settings.ContourLayerName & "&InteriorProfilesLayer=" & My.Settings.ContourLayerName & "&OuterProfileLayerColor=" & ContourColor & "&InteriorProfilesLayerColor=" & ContourColor & "&SimplifySplines=True" & _
                        "&MergeOuterContour=True" & "&RebaseGeometry=True"

                        ' Scans every grid row for this part. Column 0 must equal the part's file
                        ' name without extension, and column 1 is the export tick.
                        For j = 0 To DataGridView1.RowCount - 1

                            If DataGridView1.Rows(j).Cells(0).Value = System.IO.Path.GetFileNameWithoutExtension(ActPartFullFileName) Then
                                If DataGridView1.Rows(j).Cells(1).Value = True Then

                                    ' Unfold creates the missing flat pattern. Column 7 then gets
                                    ' a check image to show one was made here, and GoHome resets
                                    ' the active view.
                                    If oSMDefinition.HasFlatPattern = False Then
                                        oSMDefinition.Unfold()

                                        DataGridView1.Rows(j).Cells(7).Value = My.Resources.Check2.ToBitmap()
                                        InventorMatProp2.StandardAddInServer.IV.ActiveView.GoHome()
                                        ' Close(True) closes the part's window without saving, so the
                                        ' unfold is not written back to the part file. oPartDoc stays
                                        ' the part for the export below.
                                        oPartDoc.Close(True)
                                    End If


                                    ' SetFileName chooses the name. 0 uses the document name, 1
                                    ' builds it with ExtendedFileName from grid values, and 2 reads the
                                    ' custom property named by DOSname.
                                    If My.Settings.SetFileName = 1 Then

                                        ' The grid columns used are 2 for revision, 3 for
                                        ' quantity, 4 for thickness, 5 for material and 6 for
                                        ' dimensions.
                                        Dim DimensionDXF As String
                                        Dim MaterialnameDXF As String
                                        Dim QuantityDXF As String
                                        Dim RevisionDXF As String
                                        Dim ThicknessDXF As String

                                        RevisionDXF = DataGridView1.Rows(j).Cells(2).Value
                                        MaterialnameDXF = DataGridView1.Rows(j).Cells(5).Value
                                        ' Replace with start 1 removes every space, so "2 mm"
                                        ' becomes "2mm".
                                        ThicknessDXF = Replace(DataGridView1.Rows(j).Cells(4).Value, " ", "", 1)
                                        ' A quantity of 4 becomes "4x".
                                        QuantityDXF = DataGridView1.Rows(j).Cells(3).Value & "x"
                                        DimensionDXF = Replace(DataGridView1.Rows(j).Cells(6).Value, " ", "", 1)

                                        ExportFileName = ExtendedFileName(strActDocumentName, PartNr, RevisionDXF, MaterialnameDXF, ThicknessDXF, QuantityDXF, DimensionDXF)
                                        ' Drops one leading underscore. For example, "_ABC_2mm"
                                        ' becomes "ABC_2mm" because Right keeps all but the first
                                        ' character.
                                        If ExportFileName.StartsWith("_") = True Then
                                            ExportFileName = Strings.Right(ExportFileName, Len(ExportFileName) - 1)
                                        End If

                                        ' The full path is the folder, which already ends in "\",
                                        ' then the name and the extension.
                                        ExportFileName = strUnfoldDirectory & ExportFileName & strExtension
                                    ElseIf My.Settings.SetFileName = 0 Then
                                        ExportFileName = strUnfoldDirectory & strActDocumentName & strExtension
                                    ElseIf My.Settings.SetFileName = 2 Then
                                        Try
                                            ExportFileName = strUnfoldDirectory _
                                                & invCustomPropertySet.Item(My.Settings.DOSname).Value _
                                                & strExtension

                                        Catch ex As Exception
                                            ' A message is shown, and this row is skipped: it has no
                                            ' file name.
                                            MessageBox.Show("Custom property " & My.Settings.DOSname & " bestaat niet")
                                            Continue For

                                        End Try
                                    End If


                                    ' MergeProfilesIntoPolyline is added only when the global
                                    ' setting is on and the row's column 11 is ticked.
                                    If My.Settings.SetPolyline = True Then
                                        If DataGridView1.Rows(j).Cells(11).Value = True Then
                                            DataIOFormatAndOptions = DataIOFormatAndOptions & "&MergeProfilesIntoPolyline=True"
                                        End If
                                    End If

                                    ' Column 9 puts bend-up and bend-down lines on the bend layer
                                    ' in BendColor.
                                    If DataGridView1.Rows(j).Cells(9).Value = True Then
                                        DataIOFormatAndOptions = DataIOFormatAndOptions & "&BendUpLayer=" & My.Settings.BendLayerName & "&BendDownLayer=" & My.Settings.BendLayerName & "&BendDownLayerColor=" & BendColor & "&BendUpLayerColor=" & BendColor
                                    End If
                                    ' Column 10 moves feature profiles onto the bend layer, so
                                    ' IV_FEATURE_PROFILES is left out of the hidden list. The Else
                                    ' list hides those profiles as well. Hidden layer names are
                                    ' separated by semicolons.
                                    If DataGridView1.Rows(j).Cells(10).Value = True Then
                                        DataIOFormatAndOptions = DataIOFormatAndOptions & "&InvisibleLayers=IV_BEND;IV_BEND_DOWN;IV_TOOL_CENTER;IV_TOOL_CENTER_DOWN;IV_ARC_CENTERS;IV_TANGENT;IV_UNCONSUMED_SKETCHES" & "&FeatureProfilesUpLayer=" & My.Settings.BendLayerName & "&FeatureProfilesDownLayer=" & My.Settings.BendLayerName & _
                                        "&FeatureProfilesUpLayerColor=" & BendColor & "&FeatureProfilesDownLayerColor=" & BendColor

                                    Else
                                        DataIOFormatAndOptions = DataIOFormatAndOptions & "&InvisibleLayers=IV_TANGENT;IV_ARC_CENTERS;IV_BEND;IV_BEND_DOWN;IV_TOOL_CENTER;IV_TOOL_CENTER_DOWN;IV_FEATURE_PROFILES;IV_FEATURE_PROFILES_DOWN;IV_UNCONSUMED_SKETCHES"
                                    End If

                                    ' Refresh redraws the label at once, because the export loop
                                    ' keeps the form busy and it would not repaint on its own.
                                    lblProgressExport.Visible = True
                                    lblProgressExport.Text = "File: " & ExportFileName
                                    lblProgressExport.Refresh()

                                    'COMPARE FILE NAMES WITH THE FILES ALREADY EXPORTED
                                    For k = 0 To UBound(pPath)
                                        ' The new path is compared with every path stored earlier
                                        ' in this run. A match shows an error, resets the progress
                                        ' display and ends the run without a summary. Files
                                        ' already written stay on disk. After the loop the path is
                                        ' stored in slot j, so later rows are checked against it.
                                        If Not ExportFileName = pPath(k) Then

                                            'GOOD no matching file path
                                        Else
                                            MessageBox.Show("Export process cancelled!" & vbCrLf & "File names are not unique." & vbCrLf & "Please check File name settings.", "MatProp 2011", MessageBoxButtons.OK, MessageBoxIcon.Error)

                                            TSProgressBar1.Value = 0
                                            lblProgressExport.Visible = False
                                            Exit Sub
                                        End If
                                    Next
                                    'END COMPARE
                                    pPath(j) = ExportFileName

                                    ' STEP goes through the translator add-in with the part
                                    ' document itself. DXF and DWG go through the flat pattern's
                                    ' DataIO with the option string.
                                    If strExtension = ".stp" Then
                                        Dim oContext As Inventor.TranslationContext
                                        Dim oOptions As Inventor.NameValueMap
                                        Dim oDataMedium As Inventor.DataMedium

                                        oContext = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateTranslationContext
                                        oOptions = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateNameValueMap

                                        ' HasSaveCopyAsOptions fills oOptions and oContext for the
                                        ' part. When it returns False nothing is written, but the
                                        ' row still reaches the CopiedCount increment.
                                        If oTranAddIn.HasSaveCopyAsOptions(oPartDoc, oContext, oOptions) Then

                                            oOptions.Value("ApplicationProtocolType") = 3
                                            oContext.Type = IOMechanismEnum.kFileBrowseIOMechanism

                                            oDataMedium = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateDataMedium
                                            oDataMedium.FileName = ExportFileName

                                            ' An existing file is replaced only when overwriting
                                            ' is ticked. If the delete or the save throws, only
                                            ' the file name without its folder is recorded and
                                            ' FailedCount rises.
                                            If System.IO.File.Exists(ExportFileName) = True Then

                                                If chkOverwriteFiles.Checked = True Then

                                                    Try
                                                        System.IO.File.Delete(ExportFileName)
                                                        oTranAddIn.SaveCopyAs(oPartDoc, oContext, oOptions, oDataMedium)
                                                    Catch exe As Exception
                                                        NotCopiedFiles = NotCopiedFiles & vbCrLf & strActDocumentName & strExtension
                                                        FailedCount = FailedCount + 1

                                                    End Try
                                                Else
                                                    ' When overwriting is off, the existing file is
                                                    ' kept. Lowering CopiedCount here cancels the CopiedCount += 1 below, so
                                                    ' the skipped file is not counted as copied.
                                                    CopiedCount = CopiedCount - 1
                                                End If
                                            Else
                                                oTranAddIn.SaveCopyAs(oPartDoc, oContext, oOptions, oDataMedium)
                                            End If

                                        End If

                                    Else
                                        ' Uses the same overwrite rules as the STEP path, with
                                        ' WriteDataToFile taking the full option string built
                                        ' above.
                                        If System.IO.File.Exists(ExportFileName) = True Then

                                            If chkOverwriteFiles.Checked = True Then

                                                Try
                                                    System.IO.File.Delete(ExportFileName)
                                                    oDataIO.WriteDataToFile(DataIOFormatAndOptions, ExportFileName)
                                                Catch exe As Exception
                                                    NotCopiedFiles = NotCopiedFiles & vbCrLf & strActDocumentName & strExtension
                                                    FailedCount = FailedCount + 1

                                                End Try
                                            Else
                                                CopiedCount = CopiedCount - 1
                                            End If
                                        Else
                                            oDataIO.WriteDataToFile(DataIOFormatAndOptions, ExportFileName)
                                        End If
                                    End If

                                    If chkCreateCSV.Checked = True Then

                                        ' Thickness.Value is in Inventor's internal centimetres,
                                        ' so Factor converts it to the part's length unit. For
                                        ' example, 0.2 cm gives 2 in millimetres or about 0.0787
                                        ' in inches. Other units go through ConvertUnits from
                                        ' centimetres.
                                        If oPartDoc.UnitsOfMeasure.LengthUnits = UnitsTypeEnum.kMillimeterLengthUnits Then
                                            Factor = 10
                                        ElseIf oPartDoc.UnitsOfMeasure.LengthUnits = UnitsTypeEnum.kInchLengthUnits Then
                                            Factor = 0.393700787401575
                                        Else
                                            Factor = oPartDoc.UnitsOfMeasure.ConvertUnits(1, UnitsTypeEnum.kCentimeterLengthUnits, oPartDoc.UnitsOfMeasure.LengthUnits)
                                        End If

                                        ' Appending and closing for each row keeps the header and
                                        ' earlier rows. The six fields follow the header order.
                                        csvWriter = New StreamWriter(CsvFileName, True)

                                        csvWriter.WriteLine(DataGridView1.Rows(j).Cells(0).Value & ";" & _
                                                     DataGridView1.Rows(j).Cells(2).Value & ";" & _
                                                     DataGridView1.Rows(j).Cells(3).Value & ";" & _
                                                     DataGridView1.Rows(j).Cells(5).Value & ";" & _
                                                     oSMDefinition.Thickness.Value * Factor & ";" & _
                                                     DataGridView1.Rows(j).Cells(6).Value)

                                        csvWriter.Close()

                                    End If

                                    ' This is reached after a failed overwrite as well, which is
                                    ' why the summary subtracts FailedCount.
                                    CopiedCount += 1

                                End If
                            End If
                        Next
                        ' Steps once per part that has a definition, however many grid rows
                        ' matched it.
                        TSProgressBar1.PerformStep()
                    End If
                End If
            Next

            'PRINT RESULT
            If FailedCount = 0 Then
                ' An empty count and a Nothing message leave the failure line of the summary
                ' blank.
                NotCopiedCount = ""
            Else
                ' The failure number is shown together with the text from NotCopiedMessage.
                NotCopiedCount = FailedCount
                NotCopiedMessage = " file(s) not copied (file is read-only or in use):"

            End If

            ' Enabled after an assembly run finishes, whichever folder option was used.
            btnOpenFlatPatternFolder.Enabled = True
            lblProgressExport.Text = "Export finished"
            ' The success count is CopiedCount minus FailedCount because failed overwrites were still
            ' counted in CopiedCount. For example, 5 minus 1 reports 4 files.
            MessageBox.Show("Finished!" & vbCrLf & (CopiedCount - FailedCount) & " file(s) successful copied " & vbCrLf & vbCrLf & NotCopiedCount & NotCopiedMessage & vbCrLf & NotCopiedFiles, "MatProp 2011", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Clears the progress display once the summary has been dismissed.
            TSProgressBar1.Value = 0
            lblProgressExport.Visible = False

        Else

            ' Only a document with this SubType is exported. For any other document nothing is
            ' written, but the Finished message below still appears.
            If oDoc.SubType = "{9C464203-9BAE-11D3-8BAD-0060B0CE6BB4}" Then    'oDoc is part

                'ONLY EXPORT ACTIVE PART!!!

                Dim ExportFileName As String = Nothing
                Dim PartNr As String
                Dim ActPartFullFileName As String

                ' Only Part Number is read from this set, for the SetFileName 1 naming.
                opropset_design = oDoc.PropertySets.Item("{32853F0F-3444-11D1-9E93-0060B03C1CA6}")

                PartNr = opropset_design.Item("Part Number").Value
                ActPartFullFileName = oDoc.FullFileName
                oSMDefinition = CType(oDoc, PartDocument).ComponentDefinition

                If oSMDefinition IsNot Nothing Then

                    Dim strActDocumentName As String = System.IO.Path.GetFileNameWithoutExtension(ActPartFullFileName)
                    oDataIO = oSMDefinition.DataIO

                    Dim strUnfoldDirectory As String

                    ' Follows the same folder rules as the assembly branch, except that the
                    ' empty-subfolder check is absent and the folder button is enabled only in the
                    ' fixed-folder case.
                    If rbnFlatPatternLocation.Checked = True Then

                        If chkFlatPatternSubFolders.Checked = True Then

                            If Not Directory.Exists(System.IO.Path.GetDirectoryName(ActPartFullFileName) & "\" & txtFlatPatternSubFolder.Text) Then
                                Directory.CreateDirectory(System.IO.Path.GetDirectoryName(ActPartFullFileName) & "\" & txtFlatPatternSubFolder.Text)
                            End If

                            strUnfoldDirectory = System.IO.Path.GetDirectoryName(ActPartFullFileName) & "\" & txtFlatPatternSubFolder.Text & "\"
                        Else
                            strUnfoldDirectory = System.IO.Path.GetDirectoryName(ActPartFullFileName) & "\"

                        End If

                    Else

                        If Not Directory.Exists(txtFlatPatternMap.Text) Then

                            txtFlatPatternMap.Text = ""
                            MessageBox.Show("Export folder does not exist", "FlatPattern export", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            Exit Sub

                        Else
                            strUnfoldDirectory = txtFlatPatternMap.Text & "\"
                            btnOpenFlatPatternFolder.Enabled = True

                        End If

                    End If

                    ' Unlike the assembly branch, the final Else sends every case where DXF, DWG
                    ' and STEP are all unticked to GeneratePDF.
                    If rbnExportOptionsDXF.Checked = True Then    'DXF
                        DataIOFormat = "FLAT PATTERN DXF?AcadVersion=R12"
                        strExtension = ".dxf"
                    ElseIf rbnExportOptionsDWG.Checked = True Then    'DWG
                        DataIOFormat = "FLAT PATTERN DWG?AcadVersion=2000"
                        strExtension = ".dwg"
                    ElseIf rbnExportOptionsSTEP.Checked = True Then
                        strExtension = ".stp"
                    Else
                        GeneratePDF(strUnfoldDirectory)
                        Exit Sub
                    End If

                    DataIOFormatAndOptions = DataIOFormat & _
                    "&OuterProfileLayer=" & My.Settings.ContourLayerName & "&InteriorProfilesLayer=" & My.Settings.ContourLayerName & "&OuterProfileLayerColor=" & ContourColor & "&InteriorProfilesLayerColor=" & ContourColor & "&SimplifySplines=True" & _
                    "&MergeOuterContour=True" & "&RebaseGeometry=True"
                    'END EXPORT SETTINGS


                    If My.Settings.SetFileName = 1 Then

                        ' Every naming value comes from grid row 0, using the same columns as the
                        ' assembly branch.
                        Dim RevisionDXF As String
                        Dim DimensionDXF As String
                        Dim MaterialnameDXF As String
                        Dim QuantityDXF As String
                        Dim ThicknessDXF As String

                        RevisionDXF = DataGridView1.Rows(0).Cells(2).Value
                        MaterialnameDXF = DataGridView1.Rows(0).Cells(5).Value
                        ThicknessDXF = Replace(DataGridView1.Rows(0).Cells(4).Value, " ", "", 1)
                        QuantityDXF = DataGridView1.Rows(0).Cells(3).Value & "x"
                        DimensionDXF = Replace(DataGridView1.Rows(0).Cells(6).Value, " ", "", 1)

                        ExportFileName = ExtendedFileName(strActDocumentName, PartNr, RevisionDXF, MaterialnameDXF, ThicknessDXF, QuantityDXF, DimensionDXF)
                        If ExportFileName.StartsWith("_") = True Then
                            ExportFileName = Strings.Right(ExportFileName, Len(ExportFileName) - 1)
                        End If

                        ExportFileName = strUnfoldDirectory & ExportFileName & strExtension

                    ElseIf My.Settings.SetFileName = 0 Then
                        ExportFileName = strUnfoldDirectory & strActDocumentName & strExtension

                    ElseIf My.Settings.SetFileName = 2 Then
                        Try
                            ' If the property is missing, the catch below shows a message and
                            ' nothing is exported.
                            ExportFileName = strUnfoldDirectory & invCustomPropertySet.Item(My.Settings.DOSname).Value & strExtension
                        Catch ex As Exception
                            ' The message is shown and the method exits, so the progress bar and
                            ' the Finished message are skipped.
                            MessageBox.Show("Custom property " + My.Settings.DOSname + " bestaat niet")
                            Exit Sub
                        End Try

                    End If

                    ' Row 0, column 11 decides the polyline merge here.
                    If My.Settings.SetPolyline = True Then
                        If DataGridView1.Rows(0).Cells(11).Value = True Then
                            DataIOFormatAndOptions = DataIOFormatAndOptions & "&MergeProfilesIntoPolyline=True"
                        End If
                    End If

                    If DataGridView1.Rows(0).Cells(9).Value = True Then
                        ' Also sets the same line-type value for both bend layers, a key the
                        ' assembly branch does not send.
                        DataIOFormatAndOptions = DataIOFormatAndOptions & "&BendUpLayer=" & My.Settings.BendLayerName & "&BendDownLayer=" & My.Settings.BendLayerName & "&BendDownLayerColor=" & BendColor & "&BendUpLayerColor=" & BendColor & "&BendDownLayerLineType=37634" & "&BendUpLayerLineType=37634"
                    End If
                    If DataGridView1.Rows(0).Cells(10).Value = True Then
                        DataIOFormatAndOptions = DataIOFormatAndOptions & "&InvisibleLayers=IV_BEND;IV_BEND_DOWN;IV_TOOL_CENTER;IV_TOOL_CENTER_DOWN;IV_ARC_CENTERS;IV_TANGENT;IV_UNCONSUMED_SKETCHES" & "&FeatureProfilesUpLayer=" & My.Settings.BendLayerName & "&FeatureProfilesDownLayer=" & My.Settings.BendLayerName & "&FeatureProfilesUpLayerColor=" & BendColor & "&FeatureProfilesDownLayerColor=" & BendColor

                    Else
                        DataIOFormatAndOptions = DataIOFormatAndOptions & "&InvisibleLayers=IV_TANGENT;IV_ARC_CENTERS;IV_BEND;IV_BEND_DOWN;IV_TOOL_CENTER;IV_TOOL_CENTER_DOWN;IV_FEATURE_PROFILES;IV_FEATURE_PROFILES_DOWN;IV_UNCONSUMED_SKETCHES"
                    End If

                    lblProgressExport.Visible = True
                    ' The label shows the part's own path, not the export file name.
                    lblProgressExport.Text = "File: " & oDoc.FullFileName
                    lblProgressExport.Refresh()

                    ' This branch does not read chkOverwriteFiles: an existing file is deleted and
                    ' written again. No duplicate-name check is made, because only one file is
                    ' produced.
                    If strExtension = ".stp" Then
                        Dim oContext As Inventor.TranslationContext
                        Dim oOptions As Inventor.NameValueMap
                        Dim oDataMedium As Inventor.DataMedium

                        oContext = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateTranslationContext
                        oOptions = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateNameValueMap

                        If oTranAddIn.HasSaveCopyAsOptions(oDoc, oContext, oOptions) Then

                            oOptions.Value("ApplicationProtocolType") = 3
                            oContext.Type = IOMechanismEnum.kFileBrowseIOMechanism

                            oDataMedium = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateDataMedium
                            oDataMedium.FileName = ExportFileName

                            ' A failed delete or save replaces NotCopiedFiles with one sentence,
                            ' which the Finished message shows.
                            If System.IO.File.Exists(ExportFileName) = True Then

                                Try
                                    System.IO.File.Delete(ExportFileName)
                                    oTranAddIn.SaveCopyAs(oDoc, oContext, oOptions, oDataMedium)

                                Catch exe As Exception
                                    NotCopiedFiles = strActDocumentName & strExtension & " not copied (overwrite not possible)"

                                End Try

                            Else
                                'Save the file
                                oTranAddIn.SaveCopyAs(oDoc, oContext, oOptions, oDataMedium)

                            End If

                        End If

                    Else
                        ' Follows the same replace-or-write pattern for DXF and DWG through
                        ' WriteDataToFile.
                        If System.IO.File.Exists(ExportFileName) = True Then

                            Try
                                System.IO.File.Delete(ExportFileName)
                                oDataIO.WriteDataToFile(DataIOFormatAndOptions, ExportFileName)

                            Catch exe As Exception
                                NotCopiedFiles = strActDocumentName & strExtension & " not copied (overwrite not possible)"
                            End Try

                        Else
                            oDataIO.WriteDataToFile(DataIOFormatAndOptions, ExportFileName)
                        End If


                    End If

                End If
                ' A range of 0 to 1 with a step of 1 makes the single PerformStep fill the bar for
                ' this one part. It is reset to 0 after the message.
                TSProgressBar1.Minimum = 0
                TSProgressBar1.Maximum = 1
                TSProgressBar1.Step = 1
                TSProgressBar1.PerformStep()

            End If

            lblProgressExport.Text = "Export finished"
            ' When nothing failed, NotCopiedFiles is still Nothing and adds no text, so only
            ' "Finished!" is shown.
            MessageBox.Show("Finished!" & vbCrLf & NotCopiedFiles, "MatProp 2011", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TSProgressBar1.Value = 0
            lblProgressExport.Visible = False


        End If
    End Sub

End Class
