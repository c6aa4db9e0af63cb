' Backs the configuration form's menu commands, printout, scale-grid editing, numeric text entry,
' timer polling and the input-mode options. Option Compare Text makes every string comparison here
' ignore case, including the locstr name tests in proc_txt and the empty-cell checks in the grid
' handlers. Each scale grid follows the same cycle: CellEnter arms a first-key flag, KeyPress
' sends each keystroke through the hidden txtGridDummy text box to chk_limits_2 or fix_DP,
' PreviewKeyDown blanks the cell on Delete, and CellLeave restores and reformats. The print
' handler walks MVMoveData.PrintStr one page per call, and tmrGPDelay counts down several shared
' tick counters.
Option Compare Text

Imports System.Drawing.Printing

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns to the startup form. The status text is cleared first so an old message is not shown
    ''' there, and this form is both hidden and disabled so it cannot take input while the startup
    ''' form is active.
    ''' </summary>
    Private Sub ChangeMeterTypeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeMeterTypeToolStripMenuItem.Click
        MVStartup.txtStatus.Text = ""
        MVStartup.Visible = True
        MVStartup.Enabled = True
        Me.Visible = False
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' MVMoveData.PrintConfig does the printing. The PrintPage handler below lays out
    ''' MVMoveData.PrintStr one page at a time.
    ''' </summary>
    Private Sub PrintConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintConfigurationToolStripMenuItem.Click
        MVMoveData.PrintConfig()

    End Sub

    ''' <summary>
    ''' Called once per printed page. Each call draws the part of MVMoveData.PrintStr not yet
    ''' printed and advances the offset held in w by the number of characters that fit. It sets
    ''' HasMorePages until the whole string is used, then resets w to 0 so the next print job starts
    ''' at the beginning.
    ''' </summary>
    Private Sub PrintMVConfig_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintMVConfig.PrintPage
        Dim PagePrintFont As New Font("Times New Roman", 12)
        Dim myPageSettings As PageSettings = PrintMVConfig.DefaultPageSettings

        ' libgdiplus converts only the clip from page units to points on a printer page, not the
        ' text (mono/libgdiplus#554): points, scaled to 1/100 inch, give both the same units. The
        ' same Graphics serves every page, so the transform is set, not multiplied.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            e.Graphics.PageUnit = GraphicsUnit.Point
            e.Graphics.Transform = New Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0, 0)
        End If

        ' Calculate the extent of the margins
        Dim paperarea_ht As Integer = myPageSettings.PaperSize.Height - myPageSettings.Margins.Top - myPageSettings.Margins.Bottom
        ' PaperSize and Margins are in hundredths of an inch. For example, 850 x 1100 paper with
        ' 100 margins on every side gives a 650-wide, 900-high text area.
        Dim paperarea_wd As Integer = myPageSettings.PaperSize.Width - myPageSettings.Margins.Left - myPageSettings.Margins.Right
        Dim Lmargin As Integer = myPageSettings.Margins.Left
        Dim Rmargin As Integer = myPageSettings.Margins.Top

        myPageSettings = Nothing

        ' Reverse the extent of height and width if this is landscape orientation
        If PrintMVConfig.DefaultPageSettings.Landscape Then
            ' PaperSize always reports portrait dimensions, so for landscape the two extents are
            ' swapped. The 650 x 900 example becomes 900 wide and 650 high.
            Dim tempInt As Integer
            tempInt = paperarea_ht
            paperarea_ht = paperarea_wd
            paperarea_wd = tempInt
        End If

        ' Calculate the number of lines that will fit on the page
        Dim numLines As Integer = CInt(paperarea_ht / PagePrintFont.Height)

        Dim linePattern As Drawing.RectangleF
        ' The layout rectangle starts at the left and top margin values and has the same size
        ' passed to MeasureString below, so the measured text and the drawn text break at the same
        ' places.
        linePattern = New Drawing.RectangleF(Lmargin, Rmargin, paperarea_wd, paperarea_ht)
        ' LineLimit lays out only lines that fit completely. A partly fitting last line is neither
        ' drawn nor counted in charsFitOnPage, so it starts the next page.
        Dim sFormat As New StringFormat(StringFormatFlags.LineLimit)

        ' The first entry is the offset of the first tab stop and each later entry is relative to
        ' the stop before it. In page units that puts stops at 250, 350, 450 and 550, or 2.5, 3.5,
        ' 4.5 and 5.5 inches from the left edge of the text.
        Dim tabStops(3) As Single
        tabStops(0) = 250
        tabStops(1) = 100
        tabStops(2) = 100
        tabStops(3) = 100

        sFormat.SetTabStops(0.0F, tabStops)

        Dim find_end_of_line_index As Integer
        Dim charsFitOnPage As Integer

        ' Get the maximum number of characters that fit on the printed page
        e.Graphics.MeasureString(Mid(MVMoveData.PrintStr, w + 1), PagePrintFont, New SizeF(paperarea_wd, paperarea_ht), sFormat, charsFitOnPage, find_end_of_line_index)
        ' Mid is 1-based, so w + 1 starts at the first character not yet printed. When w is 0, the
        ' whole string is passed.
        e.Graphics.DrawString(Mid(MVMoveData.PrintStr, w + 1), PagePrintFont, System.Drawing.Brushes.Black, linePattern, sFormat)

        ' Example: a 3000-character string with 1200 characters fitting per page gives w = 1200,
        ' then 2400, then 3000. That makes three PrintPage calls, and the last one sets
        ' HasMorePages to False.
        w += charsFitOnPage

        If w < MVMoveData.PrintStr.Length Then
            ' Setting HasMorePages makes the PrintDocument raise PrintPage again with the same
            ' handler, which continues from the updated w.
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            w = 0
        End If
        sFormat.Dispose()
        PagePrintFont.Dispose()
    End Sub

    ''' <summary>
    ''' Setting Handled on every key press stops the combo box from accepting typed text, so its
    ''' value can only change by choosing an item from the list. The handlers that follow do the
    ''' same for each of the other option combo boxes.
    ''' </summary>
    Private Sub cboTempDP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTempDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboRTDType_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboRTDType.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboDegC_F_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboDegC_F.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboMainDisplay_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboMainDisplay.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboSelect_8_16_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    Private Sub cboSmallDisplay_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSmallDisplay.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboRateDP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboRateDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHBRateDP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHBRateDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHCDP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHCDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboPV2DP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPV2DP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboTotalDP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTotalDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHBTotalDP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHBTotalDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboGrandTotalDP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGrandTotalDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHBGrandTotalDP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHBGrandTotalDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboNumPriPoints_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboNumPriPoints.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboNumPV2Points_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboNumPV2Points.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHBTotalTimeBase_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHBTotalTimeBase.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboTotalTimeBase_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTotalTimeBase.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboTotalResetMode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTotalResetMode.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHBTotalResetMode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHBTotalResetMode.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboGTotalTimeBase_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGTotalTimeBase.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboGTotalResetMode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGTotalResetMode.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHBGTotalResetMode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHBGTotalResetMode.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboFunction_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFunction.KeyPress
        e.Handled = True
    End Sub

    Public Sub cboAoutSource_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboAoutSource.KeyPress
        e.Handled = True
    End Sub
    Public Sub cboCH2AoutSource_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCH2AoutSource.KeyPress
        e.Handled = True
    End Sub
    Public Sub cboCH3AoutSource_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCH3AoutSource.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Runs when focus leaves a cell of the primary scale grid. An emptied cell gets back the value
    ''' saved in GridCellBackup, and the result is then reformatted by fix_DP using the template
    ''' entry for that cell.
    ''' </summary>
    Private Sub dgvPrimaryScale_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPrimaryScale.CellLeave
        Dim locCellIndex As Integer
        Dim locDF As Integer

        ' The first argument, False, selects the primary-channel lookup in find_cell_index. The
        ' PV2 grids pass True. The index picks the ActiveTemplate entry whose Name drives the
        ' limits and decimal formatting.
        locCellIndex = find_cell_index(False, dgvPrimaryScale.CurrentCell.RowIndex, dgvPrimaryScale.CurrentCell.ColumnIndex)

        ' A cell value of Nothing also compares equal to "" in Visual Basic, so a cell that was
        ' never set is refilled the same way as one cleared with Delete.
        If dgvPrimaryScale.CurrentCell.Value = "" Then
            dgvPrimaryScale.CurrentCell.Value = GridCellBackup
        End If

        ' fix_DP and chk_limits_2 take a Control, so the cell text is copied into the hidden
        ' txtGridDummy box, processed there and copied back afterwards.
        txtGridDummy.Text = dgvPrimaryScale.CurrentCell.Value

        locDF = fix_DP(txtGridDummy, ActiveTemplate(locCellIndex).Name)

        locCellIndex = locDF

        dgvPrimaryScale.CurrentCell.Value = txtGridDummy.Text
    End Sub

    ''' <summary>
    ''' Takes over all typing in the primary grid. Enter (character 13) applies fix_DP formatting.
    ''' Any other character is passed to chk_limits_2 together with the current text, and the
    ''' returned text is written back into the cell.
    ''' </summary>
    Private Sub dgvPrimaryScale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvPrimaryScale.KeyPress
        Dim locChar As Byte
        Dim locCellIndex As Integer
        Dim locDF As Integer

        locChar = Asc(e.KeyChar)
        If locChar = 13 Then
            locCellIndex = find_cell_index(False, dgvPrimaryScale.CurrentCell.RowIndex, dgvPrimaryScale.CurrentCell.ColumnIndex)
            txtGridDummy.Text = dgvPrimaryScale.CurrentCell.Value
            locDF = fix_DP(txtGridDummy, ActiveTemplate(locCellIndex).Name)

            locCellIndex = locDF
            dgvPrimaryScale.CurrentCell.Value = txtGridDummy.Text

        Else
            locCellIndex = find_cell_index(False, dgvPrimaryScale.CurrentCell.RowIndex, dgvPrimaryScale.CurrentCell.ColumnIndex)


            ' Saves the cell's value before the key is applied. CellLeave restores it if the cell
            ' ends up empty. This backup field is shared by all four grids.
            GridCellBackup = dgvPrimaryScale.CurrentCell.Value

            txtGridDummy.Text = dgvPrimaryScale.CurrentCell.Value
            ' On the first key after entering a cell, the existing value is dropped, so typing
            ' replaces the number instead of extending it. Later keys in the same cell build on
            ' the text that is already there.
            If PriFisrtKey = True Then
                txtGridDummy.Text = ""
                PriFisrtKey = False
            End If
            locDF = chk_limits_2(txtGridDummy, ActiveTemplate(locCellIndex).Name, locChar)
            locCellIndex = locDF

            dgvPrimaryScale.CurrentCell.Value = txtGridDummy.Text

        End If
        ' Marking the key handled stops the grid from putting the raw character into the cell
        ' itself. Only the text returned through txtGridDummy reaches the cell.
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Arms the first-key replacement in KeyPress for the cell just entered.
    ''' </summary>
    Private Sub dgvPrimaryScale_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPrimaryScale.CellEnter
        PriFisrtKey = True

    End Sub

    ''' <summary>
    ''' Key code 46 is Delete. Delete raises no KeyPress, so the cell is blanked here, and CellLeave
    ''' later puts back GridCellBackup if the cell is still empty.
    ''' </summary>
    Private Sub dgvPrimaryScale_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles dgvPrimaryScale.PreviewKeyDown
        If e.KeyCode = 46 Then
            dgvPrimaryScale.CurrentCell.Value = ""
        End If

    End Sub

    ''' <summary>
    ''' Same leave-cell handling as the primary grid, using the primary-channel index (False) for
    ''' this second primary grid.
    ''' </summary>
    Private Sub dgvPriVScale_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPriVScale.CellLeave
        Dim locCellIndex As Integer
        Dim locDF As Integer

        locCellIndex = find_cell_index(False, dgvPriVScale.CurrentCell.RowIndex, dgvPriVScale.CurrentCell.ColumnIndex)

        If dgvPriVScale.CurrentCell.Value = "" Then
            dgvPriVScale.CurrentCell.Value = GridCellBackup
        End If

        txtGridDummy.Text = dgvPriVScale.CurrentCell.Value

        locDF = fix_DP(txtGridDummy, ActiveTemplate(locCellIndex).Name)

        locCellIndex = locDF

        dgvPriVScale.CurrentCell.Value = txtGridDummy.Text
    End Sub

    ''' <summary>
    ''' Same keystroke cycle as dgvPrimaryScale_KeyPress, with its own first-key flag PriVFisrtKey,
    ''' so entering a cell in one grid does not arm the other grid.
    ''' </summary>
    Private Sub dgvPriVScale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvPriVScale.KeyPress
        Dim locChar As Byte
        Dim locCellIndex As Integer
        Dim locDF As Integer

        locChar = Asc(e.KeyChar)
        If locChar = 13 Then
            locCellIndex = find_cell_index(False, dgvPriVScale.CurrentCell.RowIndex, dgvPriVScale.CurrentCell.ColumnIndex)
            txtGridDummy.Text = dgvPriVScale.CurrentCell.Value
            locDF = fix_DP(txtGridDummy, ActiveTemplate(locCellIndex).Name)

            locCellIndex = locDF
            dgvPriVScale.CurrentCell.Value = txtGridDummy.Text

        Else
            locCellIndex = find_cell_index(False, dgvPriVScale.CurrentCell.RowIndex, dgvPriVScale.CurrentCell.ColumnIndex)


            GridCellBackup = dgvPriVScale.CurrentCell.Value

            txtGridDummy.Text = dgvPriVScale.CurrentCell.Value
            If PriVFisrtKey = True Then
                txtGridDummy.Text = ""
                PriVFisrtKey = False
            End If
            locDF = chk_limits_2(txtGridDummy, ActiveTemplate(locCellIndex).Name, locChar)
            locCellIndex = locDF

            dgvPriVScale.CurrentCell.Value = txtGridDummy.Text

        End If
        e.Handled = True
    End Sub

    Private Sub dgvPriVScale_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles dgvPriVScale.PreviewKeyDown
        If e.KeyCode = 46 Then
            dgvPriVScale.CurrentCell.Value = ""
        End If
    End Sub

    Private Sub dgvPriVScale_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPriVScale.CellEnter
        PriVFisrtKey = True

    End Sub

    ''' <summary>
    ''' The PV2 grids pass True to find_cell_index, so their cells map to the PV2 template entries
    ''' instead of the primary ones.
    ''' </summary>
    Private Sub dgvPV2Scale_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPV2Scale.CellLeave
        Dim locCellIndex As Integer
        Dim locDF As Integer

        locCellIndex = find_cell_index(True, dgvPV2Scale.CurrentCell.RowIndex, dgvPV2Scale.CurrentCell.ColumnIndex)

        If dgvPV2Scale.CurrentCell.Value = "" Then
            dgvPV2Scale.CurrentCell.Value = GridCellBackup
        End If

        txtGridDummy.Text = dgvPV2Scale.CurrentCell.Value

        locDF = fix_DP(txtGridDummy, ActiveTemplate(locCellIndex).Name)

        locCellIndex = locDF

        dgvPV2Scale.CurrentCell.Value = txtGridDummy.Text
    End Sub

    ''' <summary>
    ''' Same keystroke cycle as the primary grid, with PV2FisrtKey as the first-key flag and PV2
    ''' template entries for limits.
    ''' </summary>
    Private Sub dgvPV2Scale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvPV2Scale.KeyPress
        Dim locChar As Byte
        Dim locCellIndex As Integer
        Dim locDF As Integer

        locChar = Asc(e.KeyChar)
        If locChar = 13 Then
            locCellIndex = find_cell_index(True, dgvPV2Scale.CurrentCell.RowIndex, dgvPV2Scale.CurrentCell.ColumnIndex)
            txtGridDummy.Text = dgvPV2Scale.CurrentCell.Value
            locDF = fix_DP(txtGridDummy, ActiveTemplate(locCellIndex).Name)

            locCellIndex = locDF
            dgvPV2Scale.CurrentCell.Value = txtGridDummy.Text
        Else
            locCellIndex = find_cell_index(True, dgvPV2Scale.CurrentCell.RowIndex, dgvPV2Scale.CurrentCell.ColumnIndex)


            GridCellBackup = dgvPV2Scale.CurrentCell.Value

            txtGridDummy.Text = dgvPV2Scale.CurrentCell.Value
            If PV2FisrtKey = True Then
                txtGridDummy.Text = ""
                PV2FisrtKey = False
            End If
            locDF = chk_limits_2(txtGridDummy, ActiveTemplate(locCellIndex).Name, locChar)
            locCellIndex = locDF
            dgvPV2Scale.CurrentCell.Value = txtGridDummy.Text

        End If
        e.Handled = True

    End Sub

    Private Sub dgvPV2Scale_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPV2Scale.CellEnter
        PV2FisrtKey = True

    End Sub

    Private Sub dgvPV2Scale_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles dgvPV2Scale.PreviewKeyDown
        If e.KeyCode = 46 Then
            dgvPV2Scale.CurrentCell.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Leave-cell restore and formatting for the second PV2 grid. It shares GridCellBackup with the
    ''' other three grids.
    ''' </summary>
    Private Sub dgvPV2VScale_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPV2VScale.CellLeave
        Dim locCellIndex As Integer
        Dim locDF As Integer

        locCellIndex = find_cell_index(True, dgvPV2VScale.CurrentCell.RowIndex, dgvPV2VScale.CurrentCell.ColumnIndex)

        If dgvPV2VScale.CurrentCell.Value = "" Then
            dgvPV2VScale.CurrentCell.Value = GridCellBackup
        End If

        txtGridDummy.Text = dgvPV2VScale.CurrentCell.Value

        locDF = fix_DP(txtGridDummy, ActiveTemplate(locCellIndex).Name)

        locCellIndex = locDF

        dgvPV2VScale.CurrentCell.Value = txtGridDummy.Text
    End Sub

    ''' <summary>
    ''' Same keystroke cycle, using PV2VFisrtKey and the PV2 cell index.
    ''' </summary>
    Private Sub dgvPV2VScale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvPV2VScale.KeyPress
        Dim locChar As Byte
        Dim locCellIndex As Integer
        Dim locDF As Integer

        locChar = Asc(e.KeyChar)
        If locChar = 13 Then
            locCellIndex = find_cell_index(True, dgvPV2VScale.CurrentCell.RowIndex, dgvPV2VScale.CurrentCell.ColumnIndex)
            txtGridDummy.Text = dgvPV2VScale.CurrentCell.Value
            locDF = fix_DP(txtGridDummy, ActiveTemplate(locCellIndex).Name)

            locCellIndex = locDF
            dgvPV2VScale.CurrentCell.Value = txtGridDummy.Text
        Else
            locCellIndex = find_cell_index(True, dgvPV2VScale.CurrentCell.RowIndex, dgvPV2VScale.CurrentCell.ColumnIndex)


            GridCellBackup = dgvPV2VScale.CurrentCell.Value

            txtGridDummy.Text = dgvPV2VScale.CurrentCell.Value
            If PV2VFisrtKey = True Then
                txtGridDummy.Text = ""
                PV2VFisrtKey = False
            End If
            locDF = chk_limits_2(txtGridDummy, ActiveTemplate(locCellIndex).Name, locChar)
            locCellIndex = locDF
            dgvPV2VScale.CurrentCell.Value = txtGridDummy.Text

        End If
        e.Handled = True
    End Sub

    Private Sub dgvPV2VScale_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPV2VScale.CellEnter
        PV2VFisrtKey = True
    End Sub

    Private Sub dgvPV2VScale_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles dgvPV2VScale.PreviewKeyDown
        If e.KeyCode = 46 Then
            dgvPV2VScale.CurrentCell.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Applies one keystroke to a text control whose limits and format come from the data item
    ''' named locstr. sStart and sLen are the control's caret position and selection length. The
    ''' return value is the new caret position. A key that is not accepted leaves the text unchanged
    ''' and returns sStart.
    ''' </summary>
    Public Function proc_txt(ByRef locControl As System.Windows.Forms.Control, ByRef locstr As String, ByVal locChar As Byte, ByVal sStart As Integer, ByVal sLen As Integer) As Integer
        Dim locStart As Integer
        Dim locLen As Integer
        Dim strLen As Integer

        locStart = sStart
        ' When pick_dec_feet_format gives vbFalse, the first branch accepts a period (46) as a
        ' key. The Else branch accepts a comma (44) instead. Both branches otherwise accept the
        ' same digits and signs.
        If pick_dec_feet_format(get_dataframe_index(locstr)) = vbFalse Then
            If locChar = 13 Then

                ' Enter formats the text with fix_DP and uses its result as the caret position.
                ' The four named fields then also run a recalculation.
                locStart = fix_DP(locControl, locstr)
                If locstr = "Diameter" Then

                    ' If RHT_calc returns 0, the diameter is put back to LastDiameter and
                    ' reformatted, and the caret is placed where fix_DP reports. The Length and
                    ' CHB branches follow the same pattern with their own calc call, saved value
                    ' and box.
                    If RHT_calc(chkInchCm.Checked) = 0 Then
                        txtDiameter.Text = LastDiameter
                        locLen = fix_DP(txtDiameter, "Diameter")
                        txtDiameter.Select(locLen, 0)
                    End If
                ElseIf locstr = "Length" Then
                    If RHT_calc(chkInchCm.Checked) = 0 Then
                        txtLength.Text = LastLength
                        locLen = fix_DP(txtLength, "Length")
                        txtLength.Select(locLen, 0)
                    End If

                ElseIf locstr = "CHB Diameter" Then
                    If RHT_CHB_calc(chkCHBInchCm.Checked) = 0 Then
                        txtCHBDiameter.Text = CHBLastDiameter
                        locLen = fix_DP(txtCHBDiameter, "CHB Diameter")
                        txtCHBDiameter.Select(locLen, 0)
                    End If
                ElseIf locstr = "CHB Length" Then
                    If RHT_CHB_calc(chkCHBInchCm.Checked) = 0 Then
                        txtCHBLength.Text = CHBLastLength
                        locLen = fix_DP(txtCHBLength, "CHB Length")
                        txtCHBLength.Select(locLen, 0)
                    End If
                End If

            ElseIf (locChar = 8 And sStart < Len(locControl.Text)) = False AndAlso (((locChar >= 48) And (locChar <= 57)) Or (locChar = 8) Or (locChar = 43) Or (locChar = 45) Or (locChar = 46)) Then
                ' This branch is reached only for digits, backspace, plus, minus and the decimal
                ' key. Backspace is accepted only when the caret is at or past the end of the
                ' text, so a backspace character is never written into the middle of the text by
                ' the Mid assignments below.
                If sLen <> 0 Then

                    If sStart + sLen < Len(locControl.Text) Then
                        ' The selection is removed except for its first position, which is then
                        ' overwritten by the key. For example, "12345" with sStart 1 and sLen 2
                        ' becomes "1245", then "1945" after typing 9, and the caret moves to 2.
                        locControl.Text = Mid(locControl.Text, 1, sStart + 1) & Mid(locControl.Text, sStart + sLen + 1)
                        Mid(locControl.Text, sStart + 1, 1) = Chr(locChar)
                        ' Passing 0 as the key makes chk_limits_2 check the text that is already
                        ' edited without adding another character.
                        strLen = chk_limits_2(locControl, locstr, 0)
                        locStart = sStart + 1
                    Else
                        ' The selection runs to the end, so the last sLen characters are cut off.
                        ' For example, "12345" with sStart 3 and sLen 2 leaves "123", and the key
                        ' is then handed to chk_limits_2. Its result becomes the caret.
                        locLen = Len(locControl.Text) - sLen
                        locControl.Text = Mid(locControl.Text, 1, locLen)

                        strLen = chk_limits_2(locControl, locstr, locChar)
                        locStart = strLen

                    End If
                Else

                    If sStart < Len(locControl.Text) Then
                        ' With no selection and the caret inside the text, the key overtypes the
                        ' character at the caret. "123" with sStart 0 and key 9 becomes "923", and
                        ' the caret moves to 1.
                        Mid(locControl.Text, sStart + 1, 1) = Chr(locChar)
                        strLen = chk_limits_2(locControl, locstr, 0)
                        locStart = sStart + 1
                    Else
                        ' At the end of the text, chk_limits_2 receives the key itself and decides
                        ' the resulting text and caret position.
                        strLen = chk_limits_2(locControl, locstr, locChar)
                        locStart = strLen
                    End If
                End If

            End If
        Else
            If locChar = 13 Then

                locStart = fix_DP(locControl, locstr)

            ElseIf (locChar = 8 And sStart < Len(locControl.Text)) = False AndAlso (((locChar >= 48) And (locChar <= 57)) Or (locChar = 8) Or (locChar = 43) Or (locChar = 45) Or (locChar = 44)) Then
                ' Same selection, overtype and append handling as the branch above, with comma as
                ' the accepted separator.
                If sLen <> 0 Then

                    If sStart + sLen < Len(locControl.Text) Then
                        locControl.Text = Mid(locControl.Text, 1, sStart + 1) & Mid(locControl.Text, sStart + sLen + 1)
                        Mid(locControl.Text, sStart + 1, 1) = Chr(locChar)
                        strLen = chk_limits_2(locControl, locstr, 0)
                        locStart = sStart + 1
                    Else
                        locLen = Len(locControl.Text) - sLen
                        locControl.Text = Mid(locControl.Text, 1, locLen)

                        strLen = chk_limits_2(locControl, locstr, locChar)
                        locStart = strLen

                    End If
                Else

                    If sStart < Len(locControl.Text) Then
                        Mid(locControl.Text, sStart + 1, 1) = Chr(locChar)
                        strLen = chk_limits_2(locControl, locstr, 0)
                        locStart = sStart + 1

                    Else
                        strLen = chk_limits_2(locControl, locstr, locChar)
                        locStart = strLen

                    End If
                End If

            End If

        End If

        Return (locStart)

    End Function

    ''' <summary>
    ''' One-shot status timeout. The first tick clears the status box and stops the timer, so the
    ''' message stays for one interval.
    ''' </summary>
    Private Sub tmrStatusTO_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrStatusTO.Tick
        txtConfigStatus.Text = ""
        tmrStatusTO.Enabled = False

    End Sub
    ''' <summary>
    ''' interval is in milliseconds, as Timer.Interval expects. Calling this again while the timer
    ''' is running restarts the wait with the new interval.
    ''' </summary>
    Sub start_stat_TO(ByVal interval As Integer)
        tmrStatusTO.Interval = interval
        tmrStatusTO.Enabled = True
    End Sub

    Private Sub butSetFactDefs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSetFactDefs.Click

        ' Only asks for confirmation. The reset itself is not performed in this handler.
        frmActStat.confirm_popup("Are you sure you want to reset the meter to" & vbCrLf & "Factory Defaults?")

    End Sub

    ''' <summary>
    ''' Periodic poll that drives several shared countdowns. Each counter above zero drops by one
    ''' per tick, so a value set to N expires after N ticks. The startup form's controls are also
    ''' kept in step with the CheckMeterType and USBConnect flags.
    ''' </summary>
    Private Sub tmrGPDelay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrGPDelay.Tick
        ' While a meter-type check is pending, the startup form's close box and File menu are
        ' disabled. They are enabled again once the check has cleared the flag. The checks against
        ' the current state mean these properties are written only when they change.
        If CheckMeterType = True And MVStartup.ControlBox = True Then
            MVStartup.ControlBox = False
            MVStartup.FileToolStripMenuItem.Enabled = False
        ElseIf CheckMeterType = False And MVStartup.ControlBox = False Then
            MVStartup.ControlBox = True
            MVStartup.FileToolStripMenuItem.Enabled = True
        End If

        ' USBFilesAreIdle is cleared around the check and set again afterwards. The meter-type
        ' check runs only while it is set and only after GPDelay has counted down to 0.
        If USBFilesAreIdle = True Then
            USBFilesAreIdle = False
            If CheckMeterType = True And GPDelay = 0 Then

                MVStartup.verify_meter_type()
                CheckMeterType = False
            End If
            USBFilesAreIdle = True
        End If

        ' The meter-type list is locked while USBConnect is set and unlocked otherwise.
        If USBConnect = True And MVStartup.cboMeterType.Enabled = True Then
            MVStartup.cboMeterType.Enabled = False
        ElseIf USBConnect = False And MVStartup.cboMeterType.Enabled = False Then
            MVStartup.cboMeterType.Enabled = True
        End If

        If GPDelay > 0 Then GPDelay -= 1

        If end_delay > 0 Then end_delay -= 1

        ' Because of the ElseIf, the tick that brings SendCountUpDnTO down to 0 does not test the
        ' pending counts. The test runs on later ticks, as long as the counter stays at 0.
        If SendCountUpDnTO > 0 Then
            SendCountUpDnTO -= 1
        ElseIf SendCountUpDnTO = 0 Then
            ' The low nibble of SendTotUpDownCount selects password request 1 and the high nibble
            ' selects request 2, with the low nibble tested first. Neither starts while
            ' WFSendCount is set or the password form is already visible.
            If (SendTotUpDownCount And &HF) <> 0 And WFSendCount = False And MVPassword.Visible = False Then
                WhichMonPW = 1
                check_count_PW()
            ElseIf (SendTotUpDownCount And &HF0) <> 0 And WFSendCount = False And MVPassword.Visible = False Then
                WhichMonPW = 2
                check_count_PW()
            End If
        End If

        If MonStatusTO > 0 Then
            MonStatusTO = MonStatusTO - 1
            ' The monitor status is cleared on the tick where the count reaches 1, then the count
            ' is zeroed. A start value of 3 clears the status on the second tick.
            If MonStatusTO = 1 Then
                MVMonitor.txtMonitorStatus.Text = ""
                MonStatusTO = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads GPDelay in timer ticks and starts the poll timer. The tick handler does not stop the
    ''' timer, so it keeps running after the delay expires.
    ''' </summary>
    Public Sub start_GPDelay(ByVal locTimer As Short)
        GPDelay = CInt(locTimer)
        tmrGPDelay.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds byte 1 of the InputMode data item. Bits 0 and 6 are kept (&amp;H41), and the combo
    ''' index doubled is placed in bits 1 to 3 (&amp;HE). Index 3 gives 6, so a byte of &amp;H41
    ''' becomes &amp;H47. Indexes 0 to 7 fit in those bits, and a SelectedIndex of -1 sets all
    ''' three.
    ''' </summary>
    Private Sub cboStarinRange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStarinRange.SelectedIndexChanged
        Dim locDF As Integer
        Dim locOP As Byte
        locDF = get_dataframe_index("InputMode")
        locOP = ActiveData(locDF).ByteValue(1) And &H41
        locOP = locOP Or ((cboStarinRange.SelectedIndex * 2) And &HE)
        ActiveData(locDF).ByteValue(1) = locOP
    End Sub
    Private Sub radRatioOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRatioOn.CheckedChanged
        Dim locDF As Integer
        Dim locOP As Byte

        ' Bit 0 is set for RATIO MODE OFF, reset for ON
        locDF = get_dataframe_index("InputMode")
        ' &H4E keeps the range bits 1 to 3 and bit 6, and clears bit 0. Together with the &H41
        ' mask above, bits 4, 5 and 7 are left at zero by either handler.
        locOP = ActiveData(locDF).ByteValue(1) And &H4E
        ActiveData(locDF).ByteValue(1) = locOP
    End Sub

    Private Sub radRatioOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRatioOff.CheckedChanged
        Dim locDF As Integer
        Dim locOP As Byte

        locDF = get_dataframe_index("InputMode")
        ' Sets only bit 0 and leaves the range bits written by cboStarinRange unchanged.
        locOP = ActiveData(locDF).ByteValue(1) Or &H1    '0x01 RATIO MODE OFF
        ActiveData(locDF).ByteValue(1) = locOP
    End Sub
End Class
