''' <summary>
''' Settings dialog that loads seven file-name parts with their checked states, contour and bend
''' layer names and colors, a polyline flag, a naming mode and a DOS name from My.Settings into
''' controls, then writes them back and saves them on Apply or OK. Load fills the controls, each
''' control's change handler enables Apply and OK, and AddSettings copies the values back and
''' disables both buttons again. The checked list's order matters: positions 0 to 6 are written to
''' FileName1 to FileName7, so MoveItem's reordering changes which slot holds which text. The naming
''' mode (0, 1 or 2) decides which of the list, its move buttons and the DOS name box are enabled.
''' </summary>
Public Class MatPropSettings
    Private ToevoegenUser As Boolean
    Private bExitFlag As Boolean = False

    Private Sub MatPropSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Opmaken Checkbox File name
        'FileName1
        chkSheetMetalFileName.Items.Clear()

        ' Slots are added in order FileName1 to FileName7, so each SetItemChecked index below must
        ' match the position its Add call produced.
        chkSheetMetalFileName.Items.Add(My.Settings.FileName1)
        chkSheetMetalFileName.SetItemChecked(0, My.Settings.FileName1Status)

        'FileName2
        chkSheetMetalFileName.Items.Add(My.Settings.FileName2)
        chkSheetMetalFileName.SetItemChecked(1, My.Settings.FileName2Status)

        'FileName3
        chkSheetMetalFileName.Items.Add(My.Settings.FileName3)
        chkSheetMetalFileName.SetItemChecked(2, My.Settings.FileName3Status)

        'FileName4
        chkSheetMetalFileName.Items.Add(My.Settings.FileName4)
        chkSheetMetalFileName.SetItemChecked(3, My.Settings.FileName4Status)

        'FileName5
        chkSheetMetalFileName.Items.Add(My.Settings.FileName5)
        chkSheetMetalFileName.SetItemChecked(4, My.Settings.FileName5Status)

        'FileName6
        chkSheetMetalFileName.Items.Add(My.Settings.FileName6)
        chkSheetMetalFileName.SetItemChecked(5, My.Settings.FileName6Status)

        'FileName7
        chkSheetMetalFileName.Items.Add(My.Settings.FileName7)
        chkSheetMetalFileName.SetItemChecked(6, My.Settings.FileName7Status)

        'Opmaken contour lijnen
        txtLayerNameContour.Text = My.Settings.ContourLayerName
        ' The button's BackColor holds the pending color; AddSettings reads it back from there
        ' rather than from the dialog.
        btnColorContour.BackColor = My.Settings.ContourColor

        'Opmaken bend lijnen
        txtLayerNameBend.Text = My.Settings.BendLayerName
        btnColorBend.BackColor = My.Settings.BendColor

        'Opmaken Polyline
        chkSetPolyline.Checked = My.Settings.SetPolyline

        'Set filename button
        txtDOSname.Text = My.Settings.DOSname
        ' Mirrors the radio button Click handlers. Case 0 enables nothing here, so the controls
        ' keep whatever state the designer gave them; a value other than 0, 1 or 2 checks no radio
        ' button.
        Select Case My.Settings.SetFileName
            Case 0
                rbnFileName.Checked = True
            Case 1
                rbnFileNameExtended.Checked = True
                chkSheetMetalFileName.Enabled = True
                btnMoveUp2.Enabled = True
                btnMoveDown2.Enabled = True
            Case 2
                rbnFileNameDOS.Checked = True
                txtDOSname.Enabled = True

        End Select

    End Sub

    Private Sub btnApplySettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplySettings.Click

        AddSettings()

    End Sub

    Private Sub btnOkSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOkSettings.Click

        ' Close runs whether or not AddSettings passed its check, so with no item checked the
        ' message is shown and the form still closes.
        AddSettings()
        Me.Close()

    End Sub

    Private Sub btnCancelSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelSettings.Click
        Try
            ' Nothing is written to My.Settings here, so only values already stored by an earlier
            ' Apply remain.
            bExitFlag = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "MatPropSettings", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Public Sub AddSettings()

        ' This counts checked items whatever naming mode is selected, so even in mode 0 or 2 at
        ' least one list item must be checked before anything is saved.
        If chkSheetMetalFileName.CheckedItems.Count < 1 Then
            ' No item selected
            MessageBox.Show("No options selected!" & vbNewLine & "Please select at least 1 option", "MatProp 2011", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
        
        'Add data file name
        'FileName1
        My.Settings.FileName1 = chkSheetMetalFileName.Items(0)
        ' Only CheckState.Checked stores True; Unchecked or Indeterminate both store False.
        If chkSheetMetalFileName.GetItemCheckState(0) = CheckState.Checked Then
            My.Settings.FileName1Status = True
        Else
            My.Settings.FileName1Status = False
        End If

        'FileName2
        My.Settings.FileName2 = chkSheetMetalFileName.Items(1)
        If chkSheetMetalFileName.GetItemCheckState(1) = CheckState.Checked Then
            My.Settings.FileName2Status = True
        Else
            My.Settings.FileName2Status = False
        End If

        'FileName3
        My.Settings.FileName3 = chkSheetMetalFileName.Items(2)
        If chkSheetMetalFileName.GetItemCheckState(2) = CheckState.Checked Then
            My.Settings.FileName3Status = True
        Else
            My.Settings.FileName3Status = False
        End If

        'FileName4
        My.Settings.FileName4 = chkSheetMetalFileName.Items(3)
        If chkSheetMetalFileName.GetItemCheckState(3) = CheckState.Checked Then
            My.Settings.FileName4Status = True
        Else
            My.Settings.FileName4Status = False
        End If


        'FileName5
        My.Settings.FileName5 = chkSheetMetalFileName.Items(4)
        If chkSheetMetalFileName.GetItemCheckState(4) = CheckState.Checked Then
            My.Settings.FileName5Status = True
        Else
            My.Settings.FileName5Status = False
        End If

        'FileName6
        My.Settings.FileName6 = chkSheetMetalFileName.Items(5)
        If chkSheetMetalFileName.GetItemCheckState(5) = CheckState.Checked Then
            My.Settings.FileName6Status = True
        Else
            My.Settings.FileName6Status = False
        End If


        'FileName7
        My.Settings.FileName7 = chkSheetMetalFileName.Items(6)
        If chkSheetMetalFileName.GetItemCheckState(6) = CheckState.Checked Then
            My.Settings.FileName7Status = True
        Else

            My.Settings.FileName7Status = False
        End If


        '--contour line
        'name
        My.Settings.ContourLayerName = txtLayerNameContour.Text

        'color
        My.Settings.ContourColor = btnColorContour.BackColor

        '--bend line
        'name
        My.Settings.BendLayerName = txtLayerNameBend.Text

        'color
        My.Settings.BendColor = btnColorBend.BackColor

        'Set polyline
        My.Settings.SetPolyline = chkSetPolyline.Checked

        'Set Filename
        My.Settings.DOSname = txtDOSname.Text
        ' If no radio button is checked, SetFileName keeps its previous value.
        If rbnFileName.Checked Then
            My.Settings.SetFileName = 0
        ElseIf rbnFileNameExtended.Checked Then
            My.Settings.SetFileName = 1
        ElseIf rbnFileNameDOS.Checked Then
            My.Settings.SetFileName = 2
        End If

        ' The assignments above only change the in-memory settings; Save is what persists them for
        ' the next Load.
        My.Settings.Save()

        ' Disabling both buttons after a save makes them act as an unsaved-changes flag until a
        ' handler enables them again.
        btnOkSettings.Enabled = False
        btnApplySettings.Enabled = False

        End If

    End Sub

    Private Sub btnColorContour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColorContour.Click

        ' The shared dialog is preset with the current color so Cancel in the dialog leaves the
        ' button, and the pending value, unchanged.
        dlgSheetMetal.Color = btnColorContour.BackColor

        If (dlgSheetMetal.ShowDialog = Windows.Forms.DialogResult.OK) Then
            btnColorContour.BackColor = dlgSheetMetal.Color
            btnOkSettings.Enabled = True
            btnApplySettings.Enabled = True
        End If

    End Sub

    Private Sub btnColorBend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColorBend.Click

        ' Same shared dialog as the contour color, preset here with the bend color.
        dlgSheetMetal.Color = btnColorBend.BackColor

        If (dlgSheetMetal.ShowDialog = Windows.Forms.DialogResult.OK) Then
            btnColorBend.BackColor = dlgSheetMetal.Color
            btnOkSettings.Enabled = True
            btnApplySettings.Enabled = True
        End If

    End Sub

    Private Sub chkSetPolyline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSetPolyline.CheckedChanged

        ' Unlike the text handlers this does no comparison, so if Load sets Checked to a value
        ' different from the control's current one, Apply and OK are already enabled when the form
        ' opens.
        btnOkSettings.Enabled = True
        btnApplySettings.Enabled = True

    End Sub

    Private Sub txtLayerNameContour_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLayerNameContour.TextChanged
        ' TextChanged fires after the key changes the text, so this compares the text with this
        ' keystroke in it.
        If txtLayerNameContour.Text = My.Settings.ContourLayerName Then
            Exit Sub
        Else
            btnApplySettings.Enabled = True
            btnOkSettings.Enabled = True
        End If
    End Sub

    Private Sub txtLayerNameBend_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLayerNameBend.TextChanged
        ' When Load assigns the saved name, the text equals the setting, so filling the form does
        ' not enable the buttons; typing the saved value back only skips enabling, it does not
        ' disable them.
        If txtLayerNameBend.Text = My.Settings.BendLayerName Then
            Exit Sub
        Else
            btnApplySettings.Enabled = True
            btnOkSettings.Enabled = True
        End If
    End Sub

    Private Sub rbnFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnFileName.Click
        ' Mode 0 disables the list, its move buttons and the DOS name box; AddSettings still saves
        ' their current contents.
        btnOkSettings.Enabled = True
        btnApplySettings.Enabled = True
        chkSheetMetalFileName.Enabled = False
        txtDOSname.Enabled = False
        btnMoveUp2.Enabled = False
        btnMoveDown2.Enabled = False

    End Sub

    Private Sub rbnFileNameExtended_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnFileNameExtended.Click
        btnOkSettings.Enabled = True
        btnApplySettings.Enabled = True
        ' Only mode 1 enables the list and its move buttons.
        chkSheetMetalFileName.Enabled = True
        txtDOSname.Enabled = False
        btnMoveUp2.Enabled = True
        btnMoveDown2.Enabled = True

    End Sub

    Private Sub rbnFileNameDOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnFileNameDOS.Click
        btnOkSettings.Enabled = True
        btnApplySettings.Enabled = True
        chkSheetMetalFileName.Enabled = False
        ' Only mode 2 enables the DOS name box.
        txtDOSname.Enabled = True
        btnMoveUp2.Enabled = False
        btnMoveDown2.Enabled = False            'Be carefull, clicking on a radiobutton more than once runs this routine twice!!!!

    End Sub

    Private Sub txtDOSname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDOSname.TextChanged
        ' Compared against the last saved DOS name, as for the layer name boxes.
        If txtDOSname.Text = My.Settings.DOSname Then
            Exit Sub
        Else
            btnApplySettings.Enabled = True
            btnOkSettings.Enabled = True
        End If
    End Sub

    Private Sub btnMoveUp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp2.Click
        'check file name tekenblad: move up
        MoveItem(chkSheetMetalFileName, -1)
        ' Apply and OK are enabled even when MoveItem made no move, for example with nothing
        ' selected.
        btnApplySettings.Enabled = True
        btnOkSettings.Enabled = True
    End Sub

    Private Sub btnMoveDown2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown2.Click
        'check file name tekenblad: move down
        MoveItem(chkSheetMetalFileName, 1)
        btnApplySettings.Enabled = True
        btnOkSettings.Enabled = True

    End Sub

    Public Sub MoveItem(ByVal list As CheckedListBox, ByVal direction As Integer)

        ' Up needs a selection past the first item; down needs a selection before the last one. No
        ' selection (index -1), an edge item or any direction other than -1 or 1 leaves the list
        ' unchanged.
        If ((direction = -1 And list.SelectedIndex > 0) Or (direction = 1 And list.SelectedIndex >= 0 And list.SelectedIndex < list.Items.Count - 1)) Then
            Dim index As Integer = list.SelectedIndex
            ' Text and check state are captured first because RemoveAt discards the item together
            ' with its checked state.
            Dim item As String = list.Items(index)
            Dim isChecked As Boolean
            If list.GetItemCheckState(list.SelectedIndex) = CheckState.Checked Then
                isChecked = True
            Else
                isChecked = False
            End If

            list.Items.RemoveAt(index)
            ' Inserting at index + direction after the removal lands the item one place over. With
            ' A, B, C and B selected, moving up removes B to give A, C, then inserts at 0 to give
            ' B, A, C.
            list.Items.Insert(index + direction, item)
            chkSheetMetalFileName.SetItemChecked(index + direction, isChecked)
            ' Reselecting the moved item lets repeated clicks keep moving the same entry.
            chkSheetMetalFileName.SelectedIndex = index + direction
        End If

    End Sub

    ''' <summary>
    ''' Any click on the list marks the settings as changed, even one that only selects an item.
    ''' </summary>
    Private Sub chkSheetMetalFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSheetMetalFileName.Click
        ' Clicking a checkbox also changes its state, which is saved by position in AddSettings.
        btnApplySettings.Enabled = True
        btnOkSettings.Enabled = True
    End Sub

End Class
