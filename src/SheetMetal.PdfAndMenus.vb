' Exports drawings to PDF and handles the menu items, buttons and check boxes of a parts-list form
' that works inside Inventor. GeneratePDF walks the active assembly's referenced documents and
' matches each file name against the grid's first column. For each ticked row it opens the sibling
' .idw or .dwg, prints it to PDF through a translator add-in and closes it again; when the active
' document is not an assembly, only the drawing beside oDoc is exported. ExtendedFileName builds a
' name from up to seven settings-driven fields. DataGridView1 is the shared state: column 0 holds
' names without extension, column 1 the tick, and the current row drives the open-part and
' open-drawing handlers.
Imports Inventor
Imports System.IO
Imports System.text
Imports System.Runtime.InteropServices


Partial Public Class SheetMetal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one PDF per drawing into the folder given by Folder, which is used as a plain
    ''' prefix and so needs its trailing separator. For example, Folder "C:\Out\" and part
    ''' "C:\Parts\Bracket.ipt" give "C:\Out\Bracket.pdf".
    ''' </summary>
    Sub GeneratePDF(ByVal Folder)

        ' Counts the drawings exported in the assembly path and is shown in the final message. A
        ' Long starts at 0, so no reset is needed per call.
        Dim FileCount As Long

        Dim oTransContext As TranslationContext
        Dim oDataMedium As DataMedium
        Dim oNameVlMap As NameValueMap

        ' The translator is looked up once by its fixed add-in id and reused for every drawing, so
        ' a single lookup serves the whole export run.
        Dim oPDFTranslator As Inventor.TranslatorAddIn
        oPDFTranslator = InventorMatProp2.StandardAddInServer.IV.ApplicationAddIns.ItemById("{0AC6FD96-2F4D-42CE-8BE0-8AEA580399E4}")

        ' Only an assembly has referenced documents to walk. Any other active document falls to
        ' the Else branch, which exports at most one drawing.
        If InventorMatProp2.StandardAddInServer.IV.ActiveEditDocument.DocumentType = DocumentTypeEnum.kAssemblyDocumentObject Then

            Dim oAsmDoc As AssemblyDocument
            oAsmDoc = InventorMatProp2.StandardAddInServer.IV.ActiveDocument
            Dim oRefDoc As Document
            Dim oRefDocs As DocumentsEnumerator
            ' AllReferencedDocuments covers every document under the assembly, nested ones
            ' included, so sub-assembly parts are matched against the grid too.
            oRefDocs = oAsmDoc.AllReferencedDocuments

            For Each oRefDoc In oRefDocs
                Dim StrDocName As String = oRefDoc.FullFileName

                ' The drawing is looked for beside the model, with the same base name. For
                ' example, "C:\Parts\Bracket.ipt" gives "C:\Parts\Bracket.idw" and
                ' "C:\Parts\Bracket.dwg", and the .idw is tried first.
                Dim sIDW As String = System.IO.Path.GetDirectoryName(StrDocName) & "\" & System.IO.Path.GetFileNameWithoutExtension(StrDocName) & ".idw"
                Dim sDWG As String = System.IO.Path.GetDirectoryName(StrDocName) & "\" & System.IO.Path.GetFileNameWithoutExtension(StrDocName) & ".dwg"

                ' Every row is checked for each referenced document. If two rows hold the same
                ' name, the drawing is exported twice to the same PDF path and counted twice.
                For RowViewASM As Integer = 0 To DataGridView1.RowCount - 1

                    ' Column 0 holds the file name without folder or extension. Two models with
                    ' the same base name in different folders therefore both match one row.
                    If DataGridView1.Rows(RowViewASM).Cells(0).Value = System.IO.Path.GetFileNameWithoutExtension(StrDocName) Then

                        ' Column 1 is the selection tick. An unticked row still advances the
                        ' progress bar below, but nothing is exported for it.
                        If DataGridView1.Rows(RowViewASM).Cells(1).Value = True Then

                            If System.IO.File.Exists(sIDW) = True Then

                                lblProgressExport.Visible = True
                                ' The label shows only the drive root and the file name, so a long
                                ' path does not widen it. Refresh repaints it right away, because
                                ' the loop keeps the UI thread busy.
                                lblProgressExport.Text = "File: " & System.IO.Path.GetPathRoot(StrDocName) & "....\" & System.IO.Path.GetFileName(StrDocName)
                                lblProgressExport.Refresh()

                                Dim oDrgDoc As DrawingDocument
                                ' The second argument opens the drawing visibly. Activate then
                                ' makes it the active document, which the next line reads back.
                                oDrgDoc = InventorMatProp2.StandardAddInServer.IV.Documents.Open(sIDW, True)
                                oDrgDoc.Activate()

                                ' From here on, the export works on whatever document is active,
                                ' which is the drawing just activated.
                                oDrgDoc = InventorMatProp2.StandardAddInServer.IV.ActiveDocument

                                '... This code only applies to Drawing files ...
                                oTransContext = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateTranslationContext
                                ' The context, option map and data medium are made fresh for each
                                ' drawing, so no option or file name from a previous export
                                ' carries over.
                                oTransContext.Type = IOMechanismEnum.kFileBrowseIOMechanism
                                oNameVlMap = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateNameValueMap
                                oDataMedium = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateDataMedium

                                ' Check whether the translator has 'SaveCopyAs' options.
                                If oPDFTranslator.HasSaveCopyAsOptions(oDrgDoc, oTransContext, oNameVlMap) = True Then
                                    ' Specify default value in NameValueMap.
                                    oNameVlMap.Value("All_Color_AS_Black") = 0
                                End If

                                ' Set the target file name.
                                oDataMedium.FileName = Folder & System.IO.Path.GetFileNameWithoutExtension(StrDocName) & ".pdf"

                                ' Export data.
                                Try
                                    ' If SaveCopyAs throws, the Finally still closes the drawing.
                                    ' The exception then leaves GeneratePDF, so the count and the
                                    ' later status lines are never reached.
                                    oPDFTranslator.SaveCopyAs(oDrgDoc, oTransContext, oNameVlMap, oDataMedium)
                                Finally
                                    ' True skips saving, so nothing changed in the drawing by
                                    ' opening or exporting it is written back. A failed export
                                    ' closes it too.
                                    oDrgDoc.Close(True)
                                End Try
                                ' This line is reached only when SaveCopyAs returned without an
                                ' exception.
                                FileCount = FileCount + 1

                            ElseIf System.IO.File.Exists(sDWG) Then

                                lblProgressExport.Visible = True
                                ' This branch repeats the .idw steps for a .dwg drawing, found
                                ' only when no .idw exists beside the model.
                                lblProgressExport.Text = "File: " & System.IO.Path.GetPathRoot(StrDocName) & "...\" & System.IO.Path.GetFileName(StrDocName)
                                lblProgressExport.Refresh()

                                Dim oDrgDoc As DrawingDocument
                                ' A .dwg is opened into a DrawingDocument here, the same as an
                                ' .idw, and goes through the same translator.
                                oDrgDoc = InventorMatProp2.StandardAddInServer.IV.Documents.Open(sDWG, True)
                                oDrgDoc.Activate()

                                oDrgDoc = InventorMatProp2.StandardAddInServer.IV.ActiveDocument

                                '... This code only applies to Drawing files ...
                                oTransContext = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateTranslationContext
                                ' The context, map and medium are made fresh here too, so this
                                ' branch takes no state from the .idw branch.
                                oTransContext.Type = IOMechanismEnum.kFileBrowseIOMechanism
                                oNameVlMap = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateNameValueMap
                                oDataMedium = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateDataMedium

                                ' Check whether the translator has 'SaveCopyAs' options.
                                If oPDFTranslator.HasSaveCopyAsOptions(oDrgDoc, oTransContext, oNameVlMap) = True Then
                                    ' Specify default value in NameValueMap.
                                    oNameVlMap.Value("All_Color_AS_Black") = 0
                                End If

                                ' Set the target file name.
                                oDataMedium.FileName = Folder & System.IO.Path.GetFileNameWithoutExtension(StrDocName) & ".pdf"

                                ' Export data.
                                Try
                                    ' A failure here leaves the method the same way as in the .idw
                                    ' branch, after the Finally closes the drawing.
                                    oPDFTranslator.SaveCopyAs(oDrgDoc, oTransContext, oNameVlMap, oDataMedium)
                                Finally
                                    ' True means the drawing is closed without saving, as in the
                                    ' .idw branch.
                                    oDrgDoc.Close(True)
                                End Try
                                ' Only a written PDF is counted in the message.
                                FileCount = FileCount + 1
                            End If
                        End If

                        ' The bar moves once per matching grid row, ticked or not, and whether or
                        ' not a drawing was found. One model that matches one row moves it one
                        ' step.
                        TSProgressBar1.PerformStep()
                    End If

                Next
            Next

            ' The folder button is enabled only once a whole assembly run has finished.
            btnOpenFlatPatternFolder.Enabled = True
            lblProgressExport.Text = "Export finished"
            ' FileCount includes only exports that returned normally. Rows without a drawing and
            ' unticked rows are not counted.
            MessageBox.Show("Finished!" & vbCrLf & CStr(FileCount) & " file(s) successful copied ", "MatProp 2011", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Resetting to 0 readies the bar for the next run. The label is hidden until the next
            ' export shows it again.
            TSProgressBar1.Value = 0
            lblProgressExport.Visible = False
        Else
            Dim sIDW As String
            Dim sDWG As String
            Dim oDrgDoc As DrawingDocument
            Dim StrDocName As String
            ' In the single-document path, the drawing is looked for beside the form's oDoc rather
            ' than beside a referenced document.
            StrDocName = oDoc.FullFileName

            sIDW = System.IO.Path.GetDirectoryName(StrDocName) & "\" & System.IO.Path.GetFileNameWithoutExtension(StrDocName) & ".idw"
            sDWG = System.IO.Path.GetDirectoryName(StrDocName) & "\" & System.IO.Path.GetFileNameWithoutExtension(StrDocName) & ".dwg"


            ' Here the drawing is exported without any grid lookup, so the ticks in column 1 have
            ' no effect.
            If System.IO.File.Exists(sIDW) = True Then

                lblProgressExport.Visible = True
                lblProgressExport.Text = "File: " & System.IO.Path.GetPathRoot(StrDocName) & "...\" & System.IO.Path.GetFileName(StrDocName)
                lblProgressExport.Refresh()

                ' Open with True shows the drawing, and reading ActiveDocument after Activate
                ' gives the document exported below.
                oDrgDoc = InventorMatProp2.StandardAddInServer.IV.Documents.Open(sIDW, True)
                oDrgDoc.Activate()

                oDrgDoc = InventorMatProp2.StandardAddInServer.IV.ActiveDocument

                '... This code only applies to Drawing files ...
                oTransContext = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateTranslationContext
                ' Here too the context, map and medium are made new for this single export.
                oTransContext.Type = IOMechanismEnum.kFileBrowseIOMechanism
                oNameVlMap = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateNameValueMap
                oDataMedium = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateDataMedium

                ' Check whether the translator has 'SaveCopyAs' options.
                If oPDFTranslator.HasSaveCopyAsOptions(oDrgDoc, oTransContext, oNameVlMap) = True Then
                    ' Specify default value in NameValueMap.
                    oNameVlMap.Value("All_Color_AS_Black") = 0
                End If

                ' Set the target file name.
                oDataMedium.FileName = Folder & System.IO.Path.GetFileNameWithoutExtension(StrDocName) & ".pdf"

                ' Export data.
                Try
                    ' The PDF name comes from oDoc's base name, not the drawing's, though both
                    ' share it by how sIDW was built.
                    oPDFTranslator.SaveCopyAs(oDrgDoc, oTransContext, oNameVlMap, oDataMedium)
                Finally
                    ' The drawing is closed without saving, whether or not the export succeeded.
                    oDrgDoc.Close(True)
                End Try

            ElseIf System.IO.File.Exists(sDWG) Then

                lblProgressExport.Visible = True
                ' Only the .dwg is tried when no .idw exists. If neither file exists, nothing is
                ' opened and only the progress step below runs.
                lblProgressExport.Text = "File: " & System.IO.Path.GetPathRoot(StrDocName) & "....\" & System.IO.Path.GetFileName(StrDocName)
                lblProgressExport.Refresh()

                oDrgDoc = InventorMatProp2.StandardAddInServer.IV.Documents.Open(sDWG, True)
                oDrgDoc.Activate()

                ' The drawing is read back from ActiveDocument after Activate, as in the other
                ' branches.
                oDrgDoc = InventorMatProp2.StandardAddInServer.IV.ActiveDocument

                '... This code only applies to Drawing files ...
                oTransContext = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateTranslationContext
                oTransContext.Type = IOMechanismEnum.kFileBrowseIOMechanism
                oNameVlMap = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateNameValueMap
                oDataMedium = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateDataMedium

                ' Check whether the translator has 'SaveCopyAs' options.
                If oPDFTranslator.HasSaveCopyAsOptions(oDrgDoc, oTransContext, oNameVlMap) = True Then
                    ' Specify default value in NameValueMap.
                    oNameVlMap.Value("All_Color_AS_Black") = 0
                End If

                ' Set the target file name.
                oDataMedium.FileName = Folder & System.IO.Path.GetFileNameWithoutExtension(StrDocName) & ".pdf"

                ' Export data.
                Try
                    ' This exports the .dwg drawing with the same option and target-name rules as
                    ' the .idw branch.
                    oPDFTranslator.SaveCopyAs(oDrgDoc, oTransContext, oNameVlMap, oDataMedium)
                Finally
                    ' The drawing is closed without saving, even after a failed export.
                    oDrgDoc.Close(True)
                End Try
            End If
            ' The bar moves once in this path whether or not a drawing was exported. No count or
            ' finish message follows.
            TSProgressBar1.PerformStep()
        End If
    End Sub

    Sub GenerateDWF(ByVal FileName)
        ' FileName is not used; clicking only shows a fixed message.
        MessageBox.Show("u heeft op dwf geklikt")

    End Sub

    ''' <summary>
    ''' Builds a name from seven settings slots in order. Each slot has an on/off flag and a label
    ''' that picks one of the arguments.
    ''' </summary>
    Function ExtendedFileName(ByVal PartName As String, ByVal PartNumber As String, ByVal Revision As String, ByVal Material As String, ByVal Thickness As String, ByVal Qty As String, ByVal Dimensions As String) As String

        ' Starting from "" means the result is empty when every slot is off or none has a known
        ' label.
        Dim Filename As String = ""

        Dim FileNaming1 As String
        Dim FileNaming2 As String
        Dim FileNaming3 As String
        Dim FileNaming4 As String
        Dim FileNaming5 As String
        Dim FileNaming6 As String
        Dim FileNaming7 As String

        ' Slot 1 assigns rather than appends, so no separator comes before it. For example, with
        ' slot 1 set to "Part nr." and PartNumber "123", the name starts as "123".
        If My.Settings.FileName1Status = True Then
            FileNaming1 = My.Settings.FileName1
            If FileNaming1 = "File name" Then
                Filename = PartName
            ElseIf FileNaming1 = "Part nr." Then
                Filename = PartNumber
            ElseIf FileNaming1 = "Revision" Then
                Filename = Revision
            ElseIf FileNaming1 = "Material" Then
                Filename = Material
            ElseIf FileNaming1 = "Thickness" Then
                Filename = Thickness
            ElseIf FileNaming1 = "Qty" Then
                Filename = Qty
            ElseIf FileNaming1 = "Dimensions" Then
                Filename = Dimensions
            End If
        End If

        ' Slots 2 to 7 always add "_" before their value. If slot 1 is off and slot 2 is
        ' "Revision" with "B", the result starts with "_", giving "_B".
        If My.Settings.FileName2Status = True Then
            FileNaming2 = My.Settings.FileName2
            If FileNaming2 = "File name" Then
                ' A label chosen in more than one slot repeats its value. For example, "File name"
                ' in slots 1 and 2 gives "Bracket_Bracket".
                Filename = Filename & "_" & PartName
            ElseIf FileNaming2 = "Part nr." Then
                Filename = Filename & "_" & PartNumber
            ElseIf FileNaming2 = "Revision" Then
                Filename = Filename & "_" & Revision
            ElseIf FileNaming2 = "Material" Then
                Filename = Filename & "_" & Material
            ElseIf FileNaming2 = "Thickness" Then
                Filename = Filename & "_" & Thickness
            ElseIf FileNaming2 = "Qty" Then
                Filename = Filename & "_" & Qty
            ElseIf FileNaming2 = "Dimensions" Then
                Filename = Filename & "_" & Dimensions
            End If
        End If

        ' Continuing the example, slot 3 set to "Material" with "S235" gives "123_S235" when slot
        ' 2 is off.
        If My.Settings.FileName3Status = True Then
            FileNaming3 = My.Settings.FileName3
            If FileNaming3 = "File name" Then
                Filename = Filename & "_" & PartName
            ElseIf FileNaming3 = "Part nr." Then
                Filename = Filename & "_" & PartNumber
            ElseIf FileNaming3 = "Revision" Then
                Filename = Filename & "_" & Revision
            ElseIf FileNaming3 = "Material" Then
                Filename = Filename & "_" & Material
            ElseIf FileNaming3 = "Thickness" Then
                Filename = Filename & "_" & Thickness
            ElseIf FileNaming3 = "Qty" Then
                Filename = Filename & "_" & Qty
            ElseIf FileNaming3 = "Dimensions" Then
                Filename = Filename & "_" & Dimensions
            End If
        End If

        ' An empty argument still adds its "_". For example, an empty Revision in slot 4 turns
        ' "123_S235" into "123_S235_".
        If My.Settings.FileName4Status = True Then
            FileNaming4 = My.Settings.FileName4
            If FileNaming4 = "File name" Then
                Filename = Filename & "_" & PartName
            ElseIf FileNaming4 = "Part nr." Then
                Filename = Filename & "_" & PartNumber
            ElseIf FileNaming4 = "Revision" Then
                Filename = Filename & "_" & Revision
            ElseIf FileNaming4 = "Material" Then
                Filename = Filename & "_" & Material
            ElseIf FileNaming4 = "Thickness" Then
                Filename = Filename & "_" & Thickness
            ElseIf FileNaming4 = "Qty" Then
                Filename = Filename & "_" & Qty
            ElseIf FileNaming4 = "Dimensions" Then
                Filename = Filename & "_" & Dimensions
            End If
        End If

        ' This flag is tested directly rather than compared with True, which behaves the same for
        ' a Boolean setting.
        If My.Settings.FileName5Status Then
            FileNaming5 = My.Settings.FileName5
            If FileNaming5 = "File name" Then
                Filename = Filename & "_" & PartName
            ElseIf FileNaming5 = "Part nr." Then
                Filename = Filename & "_" & PartNumber
            ElseIf FileNaming5 = "Revision" Then
                Filename = Filename & "_" & Revision
            ElseIf FileNaming5 = "Material" Then
                Filename = Filename & "_" & Material
            ElseIf FileNaming5 = "Thickness" Then
                Filename = Filename & "_" & Thickness
            ElseIf FileNaming5 = "Qty" Then
                Filename = Filename & "_" & Qty
            ElseIf FileNaming5 = "Dimensions" Then
                Filename = Filename & "_" & Dimensions
            End If
        End If

        ' Slot 6 follows the same append rule as slots 2 to 5.
        If My.Settings.FileName6Status Then
            FileNaming6 = My.Settings.FileName6
            If FileNaming6 = "File name" Then
                Filename = Filename & "_" & PartName
            ElseIf FileNaming6 = "Part nr." Then
                Filename = Filename & "_" & PartNumber
            ElseIf FileNaming6 = "Revision" Then
                Filename = Filename & "_" & Revision
            ElseIf FileNaming6 = "Material" Then
                Filename = Filename & "_" & Material
            ElseIf FileNaming6 = "Thickness" Then
                Filename = Filename & "_" & Thickness
            ElseIf FileNaming6 = "Qty" Then
                Filename = Filename & "_" & Qty
            ElseIf FileNaming6 = "Dimensions" Then
                Filename = Filename & "_" & Dimensions
            End If
        End If

        ' Slot 7 is the last slot read, so its value always ends the name when it is enabled and
        ' its label is known.
        If My.Settings.FileName7Status Then
            FileNaming7 = My.Settings.FileName7
            If FileNaming7 = "File name" Then
                Filename = Filename & "_" & PartName
            ElseIf FileNaming7 = "Part nr." Then
                Filename = Filename & "_" & PartNumber
            ElseIf FileNaming7 = "Revision" Then
                Filename = Filename & "_" & Revision
            ElseIf FileNaming7 = "Material" Then
                Filename = Filename & "_" & Material
            ElseIf FileNaming7 = "Thickness" Then
                Filename = Filename & "_" & Thickness
            ElseIf FileNaming7 = "Qty" Then
                Filename = Filename & "_" & Qty
            ElseIf FileNaming7 = "Dimensions" Then
                Filename = Filename & "_" & Dimensions
            End If
        End If

        ' No extension or path is added; callers add their own.
        Return Filename

    End Function


    Private Sub btnOpenFlatPatternFolder_Click() Handles btnOpenFlatPatternFolder.Click
        ' Explorer is given the folder text as typed, without checking that it exists.
        Process.Start("explorer.exe", txtFlatPatternMap.Text)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The shell opens the address with the system's default handler. Marking the link as
        ' visited changes its color on the form.
        System.Diagnostics.Process.Start("www.valreria.nl")
        e.Link.Visited = True

    End Sub

    Private Sub btnHelp_Click() Handles btnHelp.Click
        ' The help file is looked for only in the folder that holds this program's assembly.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\Part_4.pdf") Then
            ' Giving a document path to Process.Start opens it in the program the system links
            ' with .pdf files.
            Process.Start(My.Application.Info.DirectoryPath & "\Part_4.pdf")
        Else
            MessageBox.Show("Unable to find help file", vbCrLf & "MatProp 2011", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub


    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged


        ' Brings every row's tick in column 1 into line with the select-all box.
        For RowViewASM As Integer = 0 To DataGridView1.RowCount - 1

            If chkSelectAll.Checked Then
                ' A cell is written only when its value differs from the wanted state, so rows
                ' that already match are left untouched.
                If DataGridView1.Rows(RowViewASM).Cells(1).Value Then
                Else
                    DataGridView1.Rows(RowViewASM).Cells(1).Value = True
                End If

            Else
                ' Unchecking the box clears every ticked row. Rows already clear are skipped.
                If DataGridView1.Rows(RowViewASM).Cells(1).Value Then
                    DataGridView1.Rows(RowViewASM).Cells(1).Value = False
                Else
                End If

            End If

        Next
    End Sub

    ''' <summary>
    ''' Opens the model whose base name is in column 0 of the current row. This assumes the active
    ''' document is an assembly and a cell is selected.
    ''' </summary>
    Private Sub tsmiOpenPart_Click() Handles tsmiOpenPart.Click
        Dim oAsmDoc As AssemblyDocument
        oAsmDoc = InventorMatProp2.StandardAddInServer.IV.ActiveDocument
        Dim oRefDoc As Document
        Dim oRefDocs As DocumentsEnumerator
        oRefDocs = oAsmDoc.AllReferencedDocuments

        For Each oRefDoc In oRefDocs
            Dim StrDocName As String = oRefDoc.FullFileName

            ' The current row is read on each pass, so only the first referenced document with a
            ' matching name is opened, because of the Exit For.
            If DataGridView1.Item(0, DataGridView1.CurrentCell.RowIndex).Value = System.IO.Path.GetFileNameWithoutExtension(StrDocName) Then


                Dim oPartDoc As PartDocument
                oPartDoc = InventorMatProp2.StandardAddInServer.IV.Documents.Open(oRefDoc.FullFileName)
                ' GoHome is applied to the view that is active after the open, so the part is
                ' shown in its home view.
                InventorMatProp2.StandardAddInServer.IV.ActiveView.GoHome()

                ' The form closes once the part is open, leaving the user in the new document.
                Close()
                Exit For
            End If

        Next
    End Sub

    ''' <summary>
    ''' Opens the drawing for the current row, preferring .idw over .dwg, and then closes the form.
    ''' </summary>
    Private Sub tsmiOpenDrawing_Click()
        Dim oAsmDoc As AssemblyDocument
        oAsmDoc = InventorMatProp2.StandardAddInServer.IV.ActiveDocument
        Dim oRefDoc As Document
        Dim oRefDocs As DocumentsEnumerator
        oRefDocs = oAsmDoc.AllReferencedDocuments

        For Each oRefDoc In oRefDocs

            Dim StrDocName As String = oRefDoc.FullFileName

            Dim sIDW As String = System.IO.Path.GetDirectoryName(StrDocName) & "\" & System.IO.Path.GetFileNameWithoutExtension(StrDocName) & ".idw"
            Dim sDWG As String = System.IO.Path.GetDirectoryName(StrDocName) & "\" & System.IO.Path.GetFileNameWithoutExtension(StrDocName) & ".dwg"

            ' A matching model with neither drawing file does not end the loop, so a later
            ' document with the same base name can still supply one.
            If DataGridView1.Item(0, DataGridView1.CurrentCell.RowIndex).Value = System.IO.Path.GetFileNameWithoutExtension(StrDocName) Then

                If System.IO.File.Exists(sIDW) Then

                    Dim oDrgDoc As DrawingDocument
                    ' Open is called with the path alone, without the visible flag used in
                    ' GeneratePDF.
                    oDrgDoc = InventorMatProp2.StandardAddInServer.IV.Documents.Open(sIDW)
                    Close()
                    Exit For

                ElseIf System.IO.File.Exists(sDWG) Then
                    Dim oDrgDoc As DrawingDocument
                    oDrgDoc = InventorMatProp2.StandardAddInServer.IV.Documents.Open(sDWG)
                    Close()
                    Exit For
                End If


            End If


        Next
    End Sub

    Private Sub tsmiUpdateExtends_Click()


    End Sub

    ''' <summary>
    ''' Switching the filter rebuilds the grid only while FilterUpdate is True. Any other text, or
    ''' False, only moves the focus back to the grid.
    ''' </summary>
    Private Sub tsCB0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsCB0.SelectedIndexChanged

        If tsCB0.Text = "Sheet Metal Parts" Then
            If FilterUpdate = True Then
                ' Setting ColumnCount to 0 removes all columns, and with them all rows, before the
                ' reader fills the grid again.
                DataGridView1.ColumnCount = 0

                Me.rbnExportOptionsDXF.Enabled = True
                Me.rbnExportOptionsDWG.Enabled = True
                ' Sheet metal parts allow DXF and DWG output, and DXF becomes the selected option.
                Me.rbnExportOptionsDXF.Checked = True

                SheetMetalRead()

            End If

        ElseIf tsCB0.Text = "All Parts" Then
            If FilterUpdate = True Then
                DataGridView1.ColumnCount = 0

                Me.rbnExportOptionsDXF.Enabled = False
                Me.rbnExportOptionsDWG.Enabled = False
                ' For all parts, DXF and DWG are disabled and PDF is selected, so the checked
                ' option is never a disabled one.
                Me.rbnExportOptionsPDF.Checked = True

                AllPartsRead()

            End If
        End If

        DataGridView1.Focus()

    End Sub


    ''' <summary>
    ''' Adds a browser folder named "Fasteners" to the active assembly's pane unless the top node
    ''' already has one.
    ''' </summary>
    Private Sub ImportMaterialTSMI_Click(ByVal sender As Object, ByVal e As System.EventArgs)


        Dim oasmDoc As AssemblyDocument = InventorMatProp2.StandardAddInServer.IV.ActiveDocument

        Dim comdef As AssemblyComponentDefinition = oasmDoc.ComponentDefinition


        Dim oPane As BrowserPane = oasmDoc.BrowserPanes.ActivePane


        Dim BrowserFolders As ObjectCollection
        BrowserFolders = InventorMatProp2.StandardAddInServer.IV.TransientObjects.CreateObjectCollection


        Dim oRootNode As BrowserNode
        oRootNode = oPane.TopNode

        Dim oBrowserNode As BrowserNode
        oBrowserNode = Nothing

        Dim oBrowserFolder As BrowserFolder
        Dim oBrowserFolder2 As BrowserFolder

        ' m stays True only when no folder under the top node is named exactly "Fasteners".
        Dim m As Boolean = True

        ' Only folders directly under the top node are searched, so a folder deeper in the tree is
        ' not found.
        For Each oBrowserFolder In oRootNode.BrowserFolders
            If oBrowserFolder.Name = "Fasteners" Then
                m = False
                Exit For
            End If
        Next

        If m = True Then
            ' BrowserFolders is empty, so the new folder starts with no contents.
            oBrowserFolder2 = oPane.AddBrowserFolder("Fasteners", BrowserFolders)

        End If


    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        ' A new settings form is made on each click, so its fields start from what it loads
        ' itself.
        Dim MatPropSettings As MatPropSettings = New MatPropSettings()
        'properties for this form
        MatPropSettings.Width = 508
        ' The size is set in code before the form is shown.
        MatPropSettings.Height = 396

        'show MatPropSettings form
        MatPropSettings.ShowDialog()

    End Sub

    Private Sub chkCreateCSV_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCreateCSV.CheckedChanged
        ' Ticking the box enables the name field and fills it with a default from oDoc. For
        ' example, "C:\A\Frame.iam" gives "Parts list-Frame".
        If chkCreateCSV.Checked = True Then
            txtCSVfilename.Enabled = True
            txtCSVfilename.Text = "Parts list-" & System.IO.Path.GetFileNameWithoutExtension(oDoc.FullFileName)
        Else
            ' Unticking the box disables the field and puts back the placeholder text, so any name
            ' typed earlier is lost.
            txtCSVfilename.Enabled = False
            txtCSVfilename.Text = "Parts list name"
        End If
    End Sub

End Class
