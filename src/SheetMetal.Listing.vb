' Fills the sheet metal export form when it loads. It shows the active document's name and type
' icon, lists sheet metal parts in DataGridView1 through SheetMetalRead, and restores export
' choices from My.Settings and from custom properties. For an assembly, SheetMetalRead walks the
' referenced documents twice: the first pass adds text rows, and the second fills the export, flat
' pattern, drawing and line-option cells by row position before the grid is sorted by file name.
' For a single sheet metal part it builds one row with quantity 1. Fields such as
' invCustomPropertySet, opropset_summary, Units and Factor are set during the read, and the load
' handler reads invCustomPropertySet afterwards, so the read must come first.
Imports Inventor
Imports System.IO
Imports System.Convert
Imports System.Drawing.Bitmap

Partial Public Class SheetMetal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form opens, in a fixed order: title and icon, then the grid fill, then
    ''' settings and checkboxes. The title uses the active edit document's file name, while the icon
    ''' and the grid go by the oDoc field.
    ''' </summary>
    Private Sub SheetMetal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FullDocumentName As String = InventorMatProp2.StandardAddInServer.IV.ActiveEditDocument.FullFileName
        InventorMatProp2.StandardAddInServer.IV.StatusBarText = "Sheet Metal Export (ver. 2.5)"
        Me.Text = "MatProp 2011 - [" & System.IO.Path.GetFileName(FullDocumentName) & "]"

        ' Picks the toolbar icon from the subtype ID. A subtype not listed here leaves tsImage1
        ' with whatever image it already had.
        If oDoc.DocumentSubType.DocumentSubTypeID = "{4D29B490-49B2-11D0-93C3-7E0706000000}" Then 'part
            tsImage1.Image = My.Resources.InventorPart
        ElseIf oDoc.DocumentSubType.DocumentSubTypeID = "{9C464203-9BAE-11D3-8BAD-0060B0CE6BB4}" Then 'part Sheetmetal
            tsImage1.Image = My.Resources.InventorSheetMetal
        ElseIf oDoc.DocumentSubType.DocumentSubTypeID = "{E60F81E1-49B3-11D0-93C3-7E0706000000}" Then 'assembly
            tsImage1.Image = My.Resources.InventorAssembly
        ElseIf oDoc.DocumentSubType.DocumentSubTypeID = "{28EC8354-9024-440F-A8A2-0E0E55D635B0}" Then 'wcd assembly
            tsImage1.Image = My.Resources.InventorWeldment
        End If

        tsCB0.Text = "Sheet Metal Parts"

        ' The grid is built before any setting is applied. For a sheet metal part, this call is
        ' also what points invCustomPropertySet at the part's properties, which the checkbox reads
        ' further down depend on.
        SheetMetalRead()

        ' FilterUpdate becomes True only after the grid has been filled, so it still holds its
        ' earlier value while the rows are added.
        FilterUpdate = True

        ' The saved folder text is restored whichever option is chosen. FlatPatternCheck True
        ' selects the location option and disables chkCreateCSV, and False selects the folder
        ' option and enables it, so exactly one of the two radio buttons ends up checked.
        txtFlatPatternMap.Text = My.Settings.FlatPatternlocatie
        If My.Settings.FlatPatternCheck = True Then
            rbnFlatPatternLocation.Checked = True
            rbnFlatPatternFolder.Checked = False
            chkCreateCSV.Enabled = False
        Else
            rbnFlatPatternLocation.Checked = False
            rbnFlatPatternFolder.Checked = True
            chkCreateCSV.Enabled = True
        End If

        ' Only a part document gets its option checkboxes from custom properties, and tsCB0 is
        ' locked for it. Each property is read in its own Try. A missing property, a value that
        ' does not convert to Boolean, or an invCustomPropertySet that was never set leaves just
        ' that checkbox unchanged, and the other checkboxes still load.
        If InventorMatProp2.StandardAddInServer.IV.ActiveEditDocument.DocumentType = DocumentTypeEnum.kPartDocumentObject Then 'check part
            tsCB0.Enabled = False
            'bend line checkbox
            Try
                chkEnableBendLines.Checked = invCustomPropertySet.Item("Bendlines").Value
            Catch ex As Exception
            End Try

            'Feature line checkbox
            Try
                chkEnableFeatureLines.Checked = invCustomPropertySet.Item("Featurelines").Value
            Catch ex As Exception
            End Try

            'Polyline checkbox
            Try
                chkPolyLine.Checked = invCustomPropertySet.Item("Polylines").Value
            Catch ex As Exception
            End Try

            'ExceptFromExport checkbox
            Try
                chkExceptFromExport.Checked = invCustomPropertySet.Item("ExceptFromExport").Value
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills DataGridView1 with one row per sheet metal document. For an assembly it reads the
    ''' documents in two passes over refDocs. The first pass adds the text rows. The second pass
    ''' fills the icon and checkbox cells by RowIndex. Both passes must visit the same documents
    ''' in the same order with the same filters, or cells land on the wrong row.
    ''' </summary>
    Sub SheetMetalRead()
        ' RowCount counts the rows added in the first pass, and RowIndex is the row being filled
        ' in the second pass. Both start at zero, so the grid must hold no rows other than those
        ' the first pass adds.
        Dim RowCount As Long
        Dim RowIndex As Long
        Dim LibraryCount As Long
        Dim Decimals As Integer
        Dim ThicknessText As String
        Dim SMDef As SheetMetalComponentDefinition = Nothing

        ' With no full document name on oDoc, nothing is read and the grid is left as it is.
        If oDoc.FullDocumentName = "" Then
            Exit Sub
        End If

        ' zelfde icoon tonen als bij load_app
        If rbnExportOptionsDXF.Checked = True Then
            ' DXF takes precedence, then DWG. When neither option is checked, the STEP icon is
            ' shown.
            picSheetMetal.Image = My.Resources.DXF.ToBitmap()
        ElseIf rbnExportOptionsDWG.Checked = True Then
            picSheetMetal.Image = My.Resources.DWG.ToBitmap()
        Else
            picSheetMetal.Image = My.Resources._STEP.ToBitmap()
        End If

        ' These one-element arrays are handed to FileLocations.Libraries together with
        ' LibraryCount. Afterwards, entries 0 to LibraryCount - 1 of LibraryPaths are used to flag
        ' library parts in the second pass.
        Dim LibraryPaths(0 To 0) As String
        Dim LibraryNames(0 To 0) As String

        'read registered Markering Projektlocation
        InventorMatProp2.StandardAddInServer.IV.FileLocations.Libraries(LibraryCount, LibraryNames, LibraryPaths)

        ' Assembly branch. Every other document type goes to the single-document branch further
        ' down, whether or not it is a sheet metal part.
        If InventorMatProp2.StandardAddInServer.IV.ActiveEditDocument.DocumentType = DocumentTypeEnum.kAssemblyDocumentObject Then    '12291

            ' Only the assembly view makes the grid taller and hides the export properties group.
            DataGridView1.Height = 242
            grpExportProperties.Visible = False


            Dim assDoc As AssemblyDocument
            assDoc = InventorMatProp2.StandardAddInServer.IV.ActiveEditDocument
            Dim refDocs As DocumentsEnumerator
            ' Both passes iterate this same enumerator with the same filters, which is what keeps
            ' their document order equal.
            refDocs = assDoc.AllReferencedDocuments

            ' There are six text columns, 0 to 5. Inserting the Export column at position 1 later
            ' shifts Rev through Dimensions to 2 through 6, which is why the image and checkbox
            ' columns go in at 7 and up.
            DataGridView1.ColumnCount = 6

            DataGridView1.Columns(0).Name = "File Name"
            DataGridView1.Columns(1).Name = "Rev"
            DataGridView1.Columns(1).Width = 26
            DataGridView1.Columns(2).Name = "Qty"
            DataGridView1.Columns(2).Width = 26
            DataGridView1.Columns(3).Name = "Thickness"
            DataGridView1.Columns(3).Width = 56
            DataGridView1.Columns(4).Name = "Material"
            DataGridView1.Columns(4).Width = 60
            DataGridView1.Columns(5).Name = "Dimensions(LxW)"
            DataGridView1.Columns(5).Width = 100
            DataGridView1.Columns(5).MinimumWidth = 100


            Dim oRefDoc As Document
            For Each oRefDoc In refDocs

                ' Only the sheet metal subtype is listed. The second pass applies the identical
                ' subtype test, so skipped documents are skipped in both.
                If oRefDoc.SubType = "{9C464203-9BAE-11D3-8BAD-0060B0CE6BB4}" Then
                    'Sheetmetal
                    'iProperties
                    opropset_summary = oRefDoc.PropertySets.Item("{F29F85E0-4FF9-1068-AB91-08002B27B3D9}")
                    Dim Revision As String
                    ' The revision text comes from the property set stored in the opropset_summary
                    ' field, which is overwritten for each listed document.
                    Revision = opropset_summary.Item("Revision Number").Value

                    Dim strDocName As String
                    strDocName = oRefDoc.FullFileName

                    ' A document of this subtype is cast to PartDocument to reach its sheet metal
                    ' component definition.
                    SMDef = CType(oRefDoc, Inventor.PartDocument).ComponentDefinition
                    If Not (SMDef Is Nothing) Then

                        Dim SMflat As FlatPattern
                        SMflat = SMDef.FlatPattern


                        ' Units is the thickness parameter's unit text, which is appended to both
                        ' thickness and dimensions. Factor, by contrast, comes from the document's
                        ' length units, so the two are set independently.
                        Units = SMDef.Thickness.Units

                        ' Factor turns centimetre values into the document's length unit, and
                        ' Decimals sets the rounding used for the flat dimensions only. For
                        ' example, in a millimetre part 12.3456 cm × 10 gives 123.456, rounded to
                        ' 123.5. In an inch part 25.4 cm × 0.3937… gives 10, shown as "10" because
                        ' CStr drops trailing zeros.
                        If oRefDoc.UnitsOfMeasure.LengthUnits = Inventor.UnitsTypeEnum.kMillimeterLengthUnits Then
                            Factor = 10
                            Decimals = 1
                        ElseIf oRefDoc.UnitsOfMeasure.LengthUnits = Inventor.UnitsTypeEnum.kInchLengthUnits Then
                            Factor = 0.39370078740157477
                            Decimals = 2
                        Else
                            ' Any other length unit: the host converts from its centimetres.
                            Factor = oRefDoc.UnitsOfMeasure.ConvertUnits(1, Inventor.UnitsTypeEnum.kCentimeterLengthUnits, oRefDoc.UnitsOfMeasure.LengthUnits)
                            Decimals = 3
                        End If
                        ' Thickness is converted but not rounded. For example, 0.3175 cm ×
                        ' 0.3937 gives 0.125 in. A part without flat pattern shows it too.
                        ThicknessText = CStr(SMDef.Thickness.Value * Factor) + " " + Units

                        'flat
                        Dim Dimensions As String
                        If (SMflat Is Nothing) Then
                            Dimensions = "N/A"
                        Else
                            ' Length and width of the flat pattern are each scaled and rounded.
                            ' For example, 12.3456 cm by 4 cm in a millimetre part gives "123.5 x
                            ' 40" followed by the unit text.
                            Dimensions = CStr(Math.Round(SMDef.FlatPattern.Length * Factor, Decimals)) + " x " + CStr(Math.Round(SMDef.FlatPattern.Width * Factor, Decimals)) + " " + Units
                        End If

                        Dim SMOccurencies As ComponentOccurrencesEnumerator
                        ' The Qty column shows the Count of occurrences of this document returned
                        ' by AllReferencedOccurrences. The same Count decides below whether the
                        ' document gets a row at all.
                        SMOccurencies = assDoc.ComponentDefinition.Occurrences.AllReferencedOccurrences(oRefDoc)

                        Dim SMFileName As String
                        SMFileName = System.IO.Path.GetFileNameWithoutExtension(strDocName)

                        ' The element order must match text columns 0 to 5: name without
                        ' extension, revision, quantity, thickness, material, dimensions.
                        Dim rowArray As String() = {SMFileName, Revision, CStr(SMOccurencies.Count), ThicknessText, SMDef.Material.Name, Dimensions}
                        ' Documents referenced without any occurrence get no row. The second pass
                        ' skips the same documents so that RowIndex stays aligned.
                        If SMOccurencies.Count > 0 Then
                            DataGridView1.Rows.Add(rowArray)
                            RowCount = RowCount + 1
                        End If

                    End If

                End If

            Next

            ' RowCount sizes the progress bar (0 to RowCount, step 1) and the status text, so 4
            ' rows give "4 Files". With no rows the method returns here: the Export, image and
            ' option columns are never added, and the grid keeps only its six text columns.
            If RowCount > 0 Then
                TSFileStatusExport.Text = CStr(RowCount) & " Files"
                TSProgressBar1.Minimum = 0
                TSProgressBar1.Maximum = RowCount
                TSProgressBar1.Step = 1
            Else
                Exit Sub
            End If


            Dim CheckBoxColumnExport As New DataGridViewCheckBoxColumn()
            With CheckBoxColumnExport
                ' Inserted at index 1 but shown first through DisplayIndex 0. From here on, cell
                ' index 1 is the Export checkbox, and File Name stays at index 0, which is what
                ' the sort uses.
                DataGridView1.Columns.Insert(1, CheckBoxColumnExport)
                .HeaderText = "Export"
                .Name = "Export"
                .DisplayIndex = 0
                .Width = 48
                .MinimumWidth = 48
                .Resizable = DataGridViewTriState.[False]
            End With
            'flat
            Dim ImageColumnFlat As New DataGridViewImageColumn()
            With ImageColumnFlat
                ' After the Export insert the grid has columns 0 to 6, so index 7 appends Flat at
                ' the end. Each later insert at 8, 9 and 10 likewise appends dwg, Bend and Feat.
                DataGridView1.Columns.Insert(7, ImageColumnFlat)
                .HeaderText = "Flat"
                .Name = "Flat"
                .DisplayIndex = 7
                .Width = 42
                .Resizable = DataGridViewTriState.[False]
            End With
            'dwg/dxf
            Dim ImageColumnDwg As New DataGridViewImageColumn()
            With ImageColumnDwg
                DataGridView1.Columns.Insert(8, ImageColumnDwg)
                .HeaderText = "dwg"
                .Name = "dwg"
                .DisplayIndex = 8
                .Width = 42
                .Resizable = DataGridViewTriState.[False]
            End With
            'bendline
            Dim CheckBoxColumnBend As New DataGridViewCheckBoxColumn
            With CheckBoxColumnBend
                DataGridView1.Columns.Insert(9, CheckBoxColumnBend)
                .HeaderText = "Bend"
                .Name = "Bend"
                .DisplayIndex = 9
                .Width = 42
                .Resizable = DataGridViewTriState.[False]
            End With
            'Featureline
            Dim CheckBoxColumnFeat As New DataGridViewCheckBoxColumn
            With CheckBoxColumnFeat
                DataGridView1.Columns.Insert(10, CheckBoxColumnFeat)
                .HeaderText = "Feat."
                .Name = "Feat."
                .DisplayIndex = 10
                .Width = 42
                .Resizable = DataGridViewTriState.[False]
            End With

            'Polyline
            If My.Settings.SetPolyline = True Then
                Dim CheckBoxPoly As New DataGridViewCheckBoxColumn
                With CheckBoxPoly
                    DataGridView1.Columns.Insert(11, CheckBoxPoly)
                    .HeaderText = "Poly"
                    .Name = "Poly"
                    .DisplayIndex = 11
                    .Width = 42
                    .Resizable = DataGridViewTriState.[False]
                End With
            End If

            DataGridView1.RowsDefaultCellStyle.BackColor = System.Drawing.Color.White
            DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.LightGray

            Dim oRefDoc1 As Document
            ' Second pass: it fills cells of rows that already exist, addressed by RowIndex rather
            ' than by file name.
            For Each oRefDoc1 In refDocs

                If oRefDoc1.SubType = "{9C464203-9BAE-11D3-8BAD-0060B0CE6BB4}" Then

                    ' The invCustomPropertySet field is reassigned for each listed document, so
                    ' after the loop it refers to the last sheet metal document visited.
                    invCustomPropertySet = oRefDoc1.PropertySets.Item("{D5CDD505-2E9C-101B-9397-08002B2CF9AE}")

                    Dim strDocName As String
                    Dim idwtarget As String
                    strDocName = oRefDoc1.FullFileName

                    ' idwtarget is the path of an .idw next to the part with the same base name,
                    ' and dwgtarget the same with .dwg. A drawing stored elsewhere or under
                    ' another name is not detected.
                    idwtarget = System.IO.Path.GetDirectoryName(strDocName) + "\" + System.IO.Path.GetFileNameWithoutExtension(strDocName) + ".idw"
                    Dim dwgtarget As String
                    dwgtarget = System.IO.Path.GetDirectoryName(strDocName) + "\" + System.IO.Path.GetFileNameWithoutExtension(strDocName) + ".dwg"

                    ' The cast is repeated for this pass, because the first pass left SMDef
                    ' pointing at whichever document it visited last.
                    SMDef = CType(oRefDoc1, Inventor.PartDocument).ComponentDefinition

                    If Not (SMDef Is Nothing) Then

                        'occurences
                        Dim SMOccurencies As ComponentOccurrencesEnumerator
                        SMOccurencies = assDoc.ComponentDefinition.Occurrences.AllReferencedOccurrences(oRefDoc1)
                        ' Same filter as the first pass, so RowIndex keeps matching the row order.
                        If SMOccurencies.Count = 0 Then
                        Else

                            'voor check option comfirmed by document
                            Dim InLibrary As Boolean
                            ' A document counts as a library part when any registered library path
                            ' occurs within its full file name. String.Contains compares
                            ' case-sensitively, so a path that differs only in letter case does
                            ' not match.
                            InLibrary = False
                            If LibraryCount > 0 Then
                                For i As Long = 0 To LibraryCount - 1
                                    If strDocName.Contains(LibraryPaths(i)) Then
                                        InLibrary = True
                                    End If
                                Next i
                            End If
                            '' 'end check option


                            'bitmaps toekennen
                            Dim SMIcon As Icon
                            ' Check2 marks something present and _Nothing marks it absent. Both
                            ' icons are converted to bitmaps for the image cells.
                            SMIcon = My.Resources.Check2
                            Dim SMIconDisabled As Icon
                            SMIconDisabled = My.Resources._Nothing

                            'flat/unfolded
                            If SMDef.HasFlatPattern Then
                                ' The Export tick defaults to whether a flat pattern exists. The
                                ' library test and ExceptFromExport below can only clear it, never
                                ' set it, so a library or excepted part stays unticked even with a
                                ' flat pattern.
                                DataGridView1.Rows(RowIndex).Cells(7).Value = SMIcon.ToBitmap
                                DataGridView1.Rows(RowIndex).Cells(1).Value = True
                            Else
                                DataGridView1.Rows(RowIndex).Cells(1).Value = False
                                DataGridView1.Rows(RowIndex).Cells(7).Value = SMIconDisabled.ToBitmap
                            End If

                            ' Library parts are unticked for export and their whole row is drawn
                            ' in gray text.
                            If InLibrary = True Then
                                DataGridView1.Rows(RowIndex).Cells(1).Value = False
                                DataGridView1.Rows(RowIndex).DefaultCellStyle.ForeColor = System.Drawing.Color.Gray
                            End If

                            'dwg/dxf bitmaps selecteren
                            Dim SMDWGIcon As Icon
                            SMDWGIcon = My.Resources.InventorDwg

                            Dim SMIDWBmp As Bitmap
                            SMIDWBmp = My.Resources.InventorIDW

                            'idw/dwg
                            If System.IO.File.Exists(idwtarget) = True Then
                                ' An .idw next to the part takes precedence over a .dwg when both
                                ' exist. The IDW resource is already a Bitmap and is used as is,
                                ' while the DWG icon goes through ToBitmap.
                                DataGridView1.Rows(RowIndex).Cells(8).Value = SMIDWBmp
                            ElseIf System.IO.File.Exists(dwgtarget) = True Then
                                DataGridView1.Rows(RowIndex).Cells(8).Value = SMDWGIcon.ToBitmap
                            Else
                                DataGridView1.Rows(RowIndex).Cells(8).Value = SMIconDisabled.ToBitmap
                            End If

                            'properties uitlezen
                            'bendlines
                            Try
                                ' Each option cell is set only to True. A False value, a missing
                                ' property or a failed conversion leaves the cell without a value,
                                ' and the exception is swallowed so the remaining options are
                                ' still read.
                                Dim bolBendlines As Boolean
                                bolBendlines = invCustomPropertySet.Item("Bendlines").Value
                                If bolBendlines = True Then
                                    DataGridView1.Rows(RowIndex).Cells(9).Value = True
                                End If
                            Catch ex As Exception
                            End Try

                            'featurelines
                            Try
                                Dim bolFeaturelines As Boolean
                                bolFeaturelines = invCustomPropertySet.Item("Featurelines").Value
                                If bolFeaturelines = True Then
                                    DataGridView1.Rows(RowIndex).Cells(10).Value = True
                                End If
                            Catch ex As Exception
                            End Try

                            'Polylines
                            Try
                                Dim bolPolylines As Boolean
                                bolPolylines = invCustomPropertySet.Item("Polylines").Value
                                If bolPolylines = True Then
                                    DataGridView1.Rows(RowIndex).Cells(11).Value = True
                                End If
                            Catch ex As Exception
                            End Try

                            'Export Check
                            Try
                                Dim bolExceptFromExport As Boolean
                                bolExceptFromExport = invCustomPropertySet.Item("ExceptFromExport").Value
                                If bolExceptFromExport = True Then
                                    ' A True ExceptFromExport clears the Export tick, after the
                                    ' flat pattern and library checks have run.
                                    DataGridView1.Rows(RowIndex).Cells(1).Value = False
                                End If
                            Catch ex As Exception
                            End Try
                            ' RowIndex advances only for documents that got a row in the first
                            ' pass, so the next filled document lands on the next added row.
                            RowIndex = RowIndex + 1
                        End If
                    End If

                End If
            Next
            ' Sorting comes last, because every cell above was placed by row position. Sorting
            ' earlier would reorder rows between the passes and put icons and ticks on the wrong
            ' documents.
            DataGridView1.Sort(DataGridView1.Columns.Item(0), System.ComponentModel.ListSortDirection.Ascending)

            ' At least one row exists here, since a grid with no rows returned earlier, so cell
            ' (0, 0) can always be selected.
            DataGridView1.CurrentCell = DataGridView1.Item(0, 0)
        Else
            '12290 - sheetmetal
            DataGridView1.ColumnCount = 6
            DataGridView1.Columns(0).Name = "File Name"
            DataGridView1.Columns(1).Name = "Rev"
            DataGridView1.Columns(1).Width = 26
            DataGridView1.Columns(2).Name = "Qty"
            DataGridView1.Columns(2).Width = 26
            DataGridView1.Columns(3).Name = "Thickness"
            DataGridView1.Columns(3).Width = 56
            DataGridView1.Columns(4).Name = "Material"
            DataGridView1.Columns(4).Width = 60
            DataGridView1.Columns(5).Name = "Dimensions(LxW)"
            DataGridView1.Columns(5).Width = 100
            DataGridView1.Columns(5).MinimumWidth = 100


            ' Single-document branch. Only a sheet metal subtype gets a row. Anything else leaves
            ' the grid with its six named text columns and no rows.
            If oDoc.SubType = "{9C464203-9BAE-11D3-8BAD-0060B0CE6BB4}" Then
                'Sheetmetal

                invCustomPropertySet = oDoc.PropertySets.Item("{D5CDD505-2E9C-101B-9397-08002B2CF9AE}")
                'iProperties
                opropset_summary = oDoc.PropertySets.Item("{F29F85E0-4FF9-1068-AB91-08002B27B3D9}")
                Dim Revision As String
                Revision = opropset_summary.Item("Revision Number").Value

                Dim strDocName As String
                Dim idwtarget As String
                Dim dwgtarget As String

                ' The drawing paths are built exactly as in the assembly pass: same folder, same
                ' base name, with .idw or .dwg.
                strDocName = oDoc.FullFileName

                idwtarget = System.IO.Path.GetDirectoryName(strDocName) + "\" + System.IO.Path.GetFileNameWithoutExtension(strDocName) + ".idw"
                dwgtarget = System.IO.Path.GetDirectoryName(strDocName) + "\" + System.IO.Path.GetFileNameWithoutExtension(strDocName) + ".dwg"

                SMDef = CType(oDoc, Inventor.PartDocument).ComponentDefinition
                If Not (SMDef Is Nothing) Then

                    Dim SMflat As FlatPattern
                    SMflat = SMDef.FlatPattern

                    ' Units and Factor follow the same rules as in the assembly branch, here taken
                    ' from oDoc.
                    Units = SMDef.Thickness.Units

                    If oDoc.UnitsOfMeasure.LengthUnits = Inventor.UnitsTypeEnum.kMillimeterLengthUnits Then
                        Factor = 10
                        Decimals = 1
                    ElseIf oDoc.UnitsOfMeasure.LengthUnits = Inventor.UnitsTypeEnum.kInchLengthUnits Then
                        Factor = 0.39370078740157477
                        Decimals = 2
                    Else
                        Factor = oDoc.UnitsOfMeasure.ConvertUnits(1, Inventor.UnitsTypeEnum.kCentimeterLengthUnits, oDoc.UnitsOfMeasure.LengthUnits)
                        Decimals = 3
                    End If
                    ' The thickness is shown with or without a flat pattern.
                    ThicknessText = CStr(SMDef.Thickness.Value * Factor) + " " + Units

                    'flat
                    Dim Dimensions As String
                    If (SMflat Is Nothing) Then
                        Dimensions = "N/A"
                    Else
                        ' Rounded as in the assembly branch, but read through SMflat instead of
                        ' SMDef.FlatPattern.
                        Dimensions = CStr(Math.Round(SMflat.Length * Factor, Decimals)) + " x " + CStr(Math.Round(SMflat.Width * Factor, Decimals)) + " " + Units
                    End If

                    Dim SMFileName As String
                    SMFileName = System.IO.Path.GetFileNameWithoutExtension(strDocName)
                    ' The quantity is fixed at "1" because a single document is listed, with no
                    ' occurrence count.
                    Dim rowArray As String() = {SMFileName, Revision, "1", ThicknessText, SMDef.Material.Name, Dimensions}
                    DataGridView1.Rows.Add(rowArray)

                End If

                'export
                'Klass naam: System.Windows.Forms.DataGridViewCheckBoxCell
                'properties :System.Windows.Forms.DataGridViewCheckBoxColumn.
                Dim CheckBoxColumnExport As New DataGridViewCheckBoxColumn()
                With CheckBoxColumnExport
                    DataGridView1.Columns.Insert(1, CheckBoxColumnExport)
                    .HeaderText = "Export"
                    .Name = "Export"
                    .DisplayIndex = 0
                    .Width = 48
                    .MinimumWidth = 48
                    .Resizable = DataGridViewTriState.[False]
                End With

                ' The single row is always ticked for export. Unlike the assembly branch, there is
                ' no flat pattern, library or ExceptFromExport test on this cell.
                DataGridView1.Rows(0).Cells(1).Value = True

                'flat
                Dim ImageColumnFlat As New DataGridViewImageColumn()
                With ImageColumnFlat
                    DataGridView1.Columns.Insert(7, ImageColumnFlat)
                    .HeaderText = "Flat"
                    .Name = "Flat"
                    .DisplayIndex = 7
                    .Width = 42
                    .Resizable = DataGridViewTriState.[False]
                End With
                'dwg/dxf
                Dim ImageColumnDwg As New DataGridViewImageColumn()
                With ImageColumnDwg
                    DataGridView1.Columns.Insert(8, ImageColumnDwg)
                    .HeaderText = "dwg"
                    .Name = "dwg"
                    .DisplayIndex = 8
                    .Width = 42
                    .Resizable = DataGridViewTriState.[False]
                End With
                'bendline
                Dim CheckBoxColumnBend As New DataGridViewCheckBoxColumn
                With CheckBoxColumnBend
                    DataGridView1.Columns.Insert(9, CheckBoxColumnBend)
                    .HeaderText = "Bend"
                    .Name = "Bend"
                    .DisplayIndex = 9
                    .Width = 42
                    .Resizable = DataGridViewTriState.[False]
                End With
                'Featureline
                Dim CheckBoxColumnFeat As New DataGridViewCheckBoxColumn
                With CheckBoxColumnFeat
                    DataGridView1.Columns.Insert(10, CheckBoxColumnFeat)
                    .HeaderText = "Feat."
                    .Name = "Feat."
                    .DisplayIndex = 10
                    .Width = 42
                    .Resizable = DataGridViewTriState.[False]
                End With
                'Polyline
                If My.Settings.SetPolyline = True Then
                    Dim CheckBoxPoly As New DataGridViewCheckBoxColumn
                    With CheckBoxPoly
                        DataGridView1.Columns.Insert(11, CheckBoxPoly)
                        .HeaderText = "Poly"
                        .Name = "Poly"
                        .DisplayIndex = 11
                        .Width = 42
                        .Resizable = DataGridViewTriState.[False]
                    End With
                End If

                'flatpatternBitmap
                Dim SMIcon As Icon
                SMIcon = My.Resources.Check2
                Dim SMIconDisabled As Icon
                SMIconDisabled = My.Resources._Nothing

                'dwg/dxf bitmaps selecteren
                Dim SMDWGIcon As Icon
                SMDWGIcon = My.Resources.InventorDwg

                Dim SMIDWBmp As Bitmap
                SMIDWBmp = My.Resources.InventorIDW


                ' Here the Flat icon depends on whether FlatPattern returns an object, whereas the
                ' assembly branch tests HasFlatPattern.
                If Not (SMDef Is Nothing) Then
                    Dim SMflat As FlatPattern
                    SMflat = SMDef.FlatPattern
                    If SMflat Is Nothing Then
                        DataGridView1.Rows(0).Cells(7).Value = SMIconDisabled.ToBitmap
                    Else
                        DataGridView1.Rows(0).Cells(7).Value = SMIcon.ToBitmap
                    End If
                End If

                'idw/dwg
                If System.IO.File.Exists(idwtarget) = True Then
                    DataGridView1.Rows(0).Cells(8).Value = SMIDWBmp
                ElseIf System.IO.File.Exists(dwgtarget) = True Then
                    DataGridView1.Rows(0).Cells(8).Value = SMDWGIcon.ToBitmap
                Else
                    DataGridView1.Rows(0).Cells(8).Value = SMIconDisabled.ToBitmap
                End If


                'properties uitlezen
                'bendlines
                Try
                    Dim bolBendlines As Boolean
                    ' As in the assembly pass, only a True property ticks its cell. Each read has
                    ' its own Try, so a missing property skips just that cell.
                    bolBendlines = invCustomPropertySet.Item("Bendlines").Value
                    If bolBendlines = True Then
                        DataGridView1.Rows(0).Cells(9).Value = True
                    End If
                Catch ex As Exception
                End Try
                'featurelines
                Try
                    Dim bolFeaturelines As Boolean
                    bolFeaturelines = invCustomPropertySet.Item("Featurelines").Value
                    If bolFeaturelines = True Then
                        DataGridView1.Rows(0).Cells(10).Value = True
                    End If
                Catch ex As Exception
                End Try
                'Polylines
                Try
                    Dim bolPolylines As Boolean
                    bolPolylines = invCustomPropertySet.Item("Polylines").Value
                    If bolPolylines = True Then
                        DataGridView1.Rows(0).Cells(11).Value = True
                    End If
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

End Class
