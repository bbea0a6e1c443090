Imports System.Drawing.Imaging

''' <summary>What the Sheet Metal Export dialog lists for a part or an assembly.</summary>
Public Class ListingTests

    Private Shared Function Texts(ByVal Row As DataGridViewRow, ByVal ParamArray Cells As Integer()) As String()
        ' Returns the chosen cells as text, in the order the indexes are given.
        Return Cells.Select(Function(i) CStr(Row.Cells(i).Value)).ToArray()
    End Function

    <Fact>
    Public Sub ASheetMetalPartShowsOneRowWithItsExportProperties()
        Dim s As New Session("Bracket.ipt")
        ' Set before the dialog is created, so it opens on the folder option with this folder.
        Session.Settings.FlatPatternlocatie = s.Folder
        Session.Settings.FlatPatternCheck = False
        Dim form = s.Dialog()
        Assert.Equal("MatProp 2011 - [Bracket.ipt]", form.Text)
        Assert.Equal("Sheet Metal Export (ver. 2.5)", s.Host.StatusBarText)
        Assert.NotNull(form.tsImage1.Image)
        Assert.Equal(1, form.DataGridView1.RowCount)
        Dim r = form.DataGridView1.Rows(0)
        ' Columns used here: 0 name, 2 revision, 3 quantity, 4 thickness with unit, 5 material, 6
        ' flat size.
        Assert.Equal({"Bracket", "B", "1", "2 mm", "Steel", "125.4 x 82.6 mm"}, Texts(r, 0, 2, 3, 4, 5, 6))
        ' Column 1 is the export tick. Column 9 is ticked and column 10 is empty for this part.
        Assert.Equal({True, True, Nothing}, {r.Cells(1).Value, r.Cells(9).Value, r.Cells(10).Value})
        Assert.IsAssignableFrom(Of Image)(r.Cells(7).Value)
        ' Column 8 holds a PNG image here, while Cover's, without a flat pattern, is another
        ' format.
        Assert.Equal(ImageFormat.Png, CType(r.Cells(8).Value, Image).RawFormat)
        Assert.True(form.chkEnableBendLines.Checked)
        Assert.False(form.chkEnableFeatureLines.Checked)
        ' The filter box is disabled for a single part.
        Assert.False(form.tsCB0.Enabled)
        Assert.Equal(s.Folder, form.txtFlatPatternMap.Text)
        Assert.True(form.rbnFlatPatternFolder.Checked)
        Assert.True(form.chkCreateCSV.Enabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub AnAssemblyListsItsSheetMetalPartsWithTheirQuantities()
        Dim s As New Session("Frame.iam")
        Dim form = s.Dialog()
        Dim names = form.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value))
        ' Rows are ordered by name, and a quantity is the number of occurrences of that part in
        ' the assembly.
        Assert.Equal({"Bracket", "Cover", "Hinge", "Panel", "Plate", "Shelf"}, names)
        Assert.Equal({"2", "1", "1", "2"}, {"Bracket", "Cover", "Hinge", "Panel"}.Select(Function(n) CStr(Row(form, n).Cells(3).Value)))
        ' Cover has no flat pattern, Hinge lies in the library folder, Shelf is excepted from export.
        Assert.Equal({True, False, False, True, True, False}, form.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CBool(r.Cells(1).Value)))
        ' Parts in the library folder are shown in grey text, besides being left unticked.
        Assert.Equal(Color.Gray, Row(form, "Hinge").DefaultCellStyle.ForeColor)
        Assert.IsAssignableFrom(Of Image)(Row(form, "Cover").Cells(7).Value)
        Assert.Equal(ImageFormat.Png, CType(Row(form, "Bracket").Cells(8).Value, Image).RawFormat)
        Assert.NotEqual(ImageFormat.Png, CType(Row(form, "Cover").Cells(8).Value, Image).RawFormat)
        ' The status shows the row count, and the export properties group is hidden for an
        ' assembly.
        Assert.Equal("6 Files", form.TSFileStatusExport.Text)
        Assert.False(form.grpExportProperties.Visible)
        Assert.True(form.tsCB0.Enabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub APartInInchesShowsInches()
        Dim s As New Session("Plate.ipt")
        Dim form = s.Dialog()
        Dim r = form.DataGridView1.Rows(0)
        Assert.Equal("10 x 5 in", r.Cells(6).Value)
        Assert.EndsWith(" in", CStr(r.Cells(4).Value))
        ' Val reads the leading number of "0.125 in", and six decimal places are compared.
        Assert.Equal(0.125, Val(r.Cells(4).Value), 6)
        form.Close()
    End Sub

    <Fact>
    Public Sub EachRowShowsItsOwnThicknessInItsOwnUnits()
        Dim s As New Session("Frame.iam")
        ' Tray is written in cm with thickness 0.15. It shows "0.15 cm", not "1.5 mm", so each row
        ' keeps its own document's units.
        System.IO.File.WriteAllLines(s.File("Tray.ipt"), {"Type=SheetMetal", "Units=cm", "Thickness=0.15", "FlatSize=12.54 x 8.26"})
        System.IO.File.WriteAllLines(s.File("Trays.iam"), {"Occurrence=Bracket.ipt", "Occurrence=Cover.ipt", "Occurrence=Tray.ipt"})
        s.Host.Documents.Open(s.File("Trays.iam"))
        Dim form = s.Dialog()
        ' Cover, in mm, has a thickness but no flat pattern, so its size reads N/A.
        Assert.Equal({"1.5 mm", "N/A"}, Texts(Row(form, "Cover"), 4, 6))
        Assert.Equal({"0.15 cm", "12.54 x 8.26 cm"}, Texts(Row(form, "Tray"), 4, 6))
        form.Close()

        s.Host.Documents.Open(s.File("Tray.ipt"))
        form = s.Dialog()
        ' Opened alone, Tray shows the same values as in the assembly.
        Assert.Equal({"0.15 cm", "12.54 x 8.26 cm"}, Texts(form.DataGridView1.Rows(0), 4, 6))
        form.Close()
    End Sub

    <Fact>
    Public Sub TheAllPartsFilterListsEveryPartOutsideTheLibraries()
        Dim s As New Session("Frame.iam")
        Dim form = s.Dialog()
        ' All Parts lists non-sheet-metal parts and the subassembly Sub, but not the library part
        ' Hinge. Column 2 then holds the description, not the revision.
        form.tsCB0.SelectedItem = "All Parts"
        Dim rows = form.DataGridView1.Rows.Cast(Of DataGridViewRow)()
        Assert.Equal({"Bolt", "Bracket", "Cover", "Panel", "Plate", "Shelf", "Sub"}, rows.Select(Function(r) CStr(r.Cells(0).Value)))
        Assert.Equal({"Mounting bracket", "B", "2", "Steel"}, Texts(Row(form, "Bracket"), 2, 3, 4, 5))
        Assert.Equal({"Bolt", "Bracket", "Panel"}, rows.Where(Function(r) CBool(r.Cells(1).Value)).Select(Function(r) CStr(r.Cells(0).Value)))
        ' Under this filter DXF and DWG are disabled and PDF is chosen. Going back to sheet metal
        ' parts gives the six rows and DXF again.
        Assert.False(form.rbnExportOptionsDXF.Enabled Or form.rbnExportOptionsDWG.Enabled)
        Assert.True(form.rbnExportOptionsPDF.Checked)

        form.tsCB0.SelectedItem = "Sheet Metal Parts"
        Assert.Equal(6, form.DataGridView1.RowCount)
        Assert.True(form.rbnExportOptionsDXF.Checked)
        form.Close()
    End Sub

    <Fact>
    Public Sub APartThatIsNotSheetMetalGetsTheColumnsAndNoRow()
        Dim s As New Session("Bolt.ipt")
        Dim form = s.Dialog()
        ' A part that is not sheet metal still builds the 6 columns but gets no row.
        Assert.Equal(6, form.DataGridView1.ColumnCount)
        Assert.Equal(0, form.DataGridView1.RowCount)
        form.Close()
    End Sub
End Class
