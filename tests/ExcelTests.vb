Imports MeterView_Pro.My
Imports ClosedXML.Excel

''' <summary>Configure's Export to Excel and Import from Excel, answering the file dialogs as a user would.</summary>
Public Class ExcelTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder per instance, so test runs never share files. Dispose deletes it with
    ''' everything in it.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "excel-" & Guid.NewGuid().ToString("N"))
    Private WithEvents Answer As New Timer With {.Interval = 100}
    Private AnswerName As String

    ' Types the name into the open file dialog and presses its Open or Save button.
    Private Sub Answer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answer.Tick
        ' Only a modal form with an AcceptButton is answered. The timer is stopped first so a
        ' later tick cannot answer again, and First throws if the form has no editable ComboBox.
        For Each f As Form In System.Windows.Forms.Application.OpenForms
            If f.Modal AndAlso f.AcceptButton IsNot Nothing Then
                Answer.Enabled = False
                f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = AnswerName
                CType(f.AcceptButton, Button).PerformClick()
                Exit For
            End If
        Next
    End Sub

    Private Shared Sub click(ByVal button As Button)
        button.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(button, {EventArgs.Empty})
    End Sub

    Private Sub click_with_file(ByVal button As Button, ByVal name As String)
        AnswerName = IO.Path.Combine(Folder, name)
        Answer.Enabled = True
        click(button)
    End Sub

    Private Shared Function grid() As String()
        ' Each row as "input display" text. This shows the decimals the grid formats, which
        ' points() drops.
        Return MyProject.Forms.MVConfig.dgvPrimaryScale.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value) & " " & CStr(r.Cells(1).Value)).ToArray()
    End Function

    ' Input and display of each point, as numbers.
    Private Shared Function points() As Double()
        Return MyProject.Forms.MVConfig.dgvPrimaryScale.Rows.Cast(Of DataGridViewRow)().SelectMany(Function(r) {CDbl(r.Cells(0).Value), CDbl(r.Cells(1).Value)}).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Dispose()
        MyProject.Forms.MVConfig.Visible = False
        MyProject.Forms.MVStartup.Close()
        IO.Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub Scale_table_goes_to_a_workbook_and_back_also_after_editing_by_hand()
        IO.Directory.CreateDirectory(Folder)
        IO.File.Delete(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "MAStartup.bin"))
        MyProject.Forms.MVStartup.Show()
        MyProject.Forms.MVStartup.cboMeterType.SelectedIndex = 0
        click(MyProject.Forms.MVStartup.cmdConfig)
        Dim cfg As MVConfig = MyProject.Forms.MVConfig
        Dim before() As Double = points()
        ' PD6000's default scale flattened as input, display pairs: 4 gives 0, and 20 gives 100.
        Assert.Equal({4.0, 0, 20, 100}, before)

        click_with_file(cfg.butExcelExport, "meter {PD6000 Current Mode}.xlsx")
        Assert.Equal("Excel scale save complete", cfg.txtConfigStatus.Text)
        Using book As New XLWorkbook(IO.Path.Combine(Folder, "meter {PD6000 Current Mode}.xlsx"))
            Dim sheet As IXLWorksheet = book.Worksheet("Sheet1")
            Assert.Equal("Meter Type PD6000", sheet.Cell("A3").GetText())
            Assert.Equal("PV/Rate Scale: Current Mode", sheet.Cell("A5").GetText())
            Assert.Equal({"Point", "Input", "Display", "DecPt="}, {sheet.Cell("A7").GetText(), sheet.Cell("B7").GetText(), sheet.Cell("C7").GetText(), sheet.Cell("A8").GetText()})
            ' Points are numbered from 1 starting on row 9. Row 8 carries DecPt with the RateDP
            ' value in C8, and an empty A11 marks the end of the table.
            Assert.Equal({1.0, 4, 0, 2, 20, 100}, {"A9", "B9", "C9", "A10", "B10", "C10"}.Select(Function(a) sheet.Cell(a).GetDouble()))
            Assert.Equal(CDbl(ActiveData(get_dataframe_index("RateDP")).ByteValue(0)), sheet.Cell("C8").GetDouble())
            Assert.True(sheet.Cell("A11").IsEmpty())
            ' Edited by hand: one decimal, point 2 changed and a point 3 added.
            sheet.Cell("C8").Value = 1
            sheet.Cell("C10").Value = 250.5
            sheet.Cell("A11").Value = 3
            sheet.Cell("B11").Value = 21.5
            sheet.Cell("C11").Value = 300
            book.SaveAs(IO.Path.Combine(Folder, "edited {PD6000 Current Mode}.xlsx"))
        End Using

        click_with_file(cfg.butExcelImport, "edited {PD6000 Current Mode}.xlsx")
        Assert.Equal("PV/Rate Excel scale load complete", cfg.txtConfigStatus.Text)
        ' After import, C8's one decimal formats every display value ("0.0", "250.5"), while
        ' inputs keep three decimals. The third row also sets the point count to 3.
        Assert.Equal({"4.000 0.0", "20.000 250.5", "21.500 300.0"}, grid())
        Assert.Equal("3", cfg.cboNumPriPoints.Text)

        ' Importing the two-point file brings back the original points and a count of 2, so an
        ' import replaces the rows rather than adding to them.
        click_with_file(cfg.butExcelImport, "meter {PD6000 Current Mode}.xlsx")
        Assert.Equal(before, points())
        Assert.Equal("2", cfg.cboNumPriPoints.Text)
    End Sub

End Class
