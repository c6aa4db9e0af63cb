' Stand-in for Excel's object model (Microsoft.Office.Interop.Excel), the interface of a host
' program that is not to be had here. It has only the types and members that the program calls.
' Cells are kept in memory. Workbooks are saved and opened as .xlsx files through the ClosedXML
' package. A number written to a cell stays a number in the workbook and reads back as a Double,
' as does text written to a cell that reads as a number; other text reads back as a String, and
' an empty cell reads back as Nothing, as Excel's Range.Value does.

Imports System.Collections.Generic
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' The Excel application. The ProgId attribute lets a look-up of "Excel.Application" find
    ''' this class.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application

        Private ReadOnly books As Workbooks
        Private alerts As Boolean = True

        Public Sub New()
            books = New Workbooks()
        End Sub

        ''' <summary>The application itself, as in Excel.</summary>
        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        ''' <summary>Excel 2016 and later answer "16.0".</summary>
        Public ReadOnly Property Version As String
            Get
                Return "16.0"
            End Get
        End Property

        ''' <summary>
        ''' Kept only to be read back. No prompt is ever shown, so SaveAs always replaces an
        ''' existing file.
        ''' </summary>
        Public Property DisplayAlerts As Boolean
            Get
                Return alerts
            End Get
            Set(value As Boolean)
                alerts = value
            End Set
        End Property

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return books
            End Get
        End Property

        ''' <summary>Closes every open workbook without saving.</summary>
        Public Sub Quit()
            books.Close()
        End Sub

    End Class

    ''' <summary>The open workbooks of the application.</summary>
    Public Class Workbooks

        Private ReadOnly list As New List(Of Workbook)

        ''' <summary>A new workbook with one empty sheet named Sheet1.</summary>
        Public Function Add() As Workbook
            Dim book As New Workbook(Me)
            book.AddSheet(New Worksheet("Sheet1"))
            list.Add(book)
            Return book
        End Function

        ''' <summary>Reads every sheet of an .xlsx file into memory.</summary>
        Public Function Open(Filename As String) As Workbook
            Dim book As New Workbook(Me)
            Using xlBook As New XLWorkbook(Filename)
                For Each xlSheet As IXLWorksheet In xlBook.Worksheets
                    Dim sheet As New Worksheet(xlSheet.Name)
                    For Each xlCell As IXLCell In xlSheet.CellsUsed()
                        sheet.SetCell(xlCell.Address.RowNumber, xlCell.Address.ColumnNumber, ReadCell(xlCell.Value))
                    Next
                    book.AddSheet(sheet)
                Next
            End Using
            list.Add(book)
            Return book
        End Function

        ''' <summary>Closes every open workbook without saving.</summary>
        Public Sub Close()
            list.Clear()
        End Sub

        Friend Sub Remove(book As Workbook)
            list.Remove(book)
        End Sub

        ''' <summary>Turns a cell value from the file into what Excel's Range.Value gives.</summary>
        Private Shared Function ReadCell(v As XLCellValue) As Object
            Select Case v.Type
                Case XLDataType.Blank
                    Return Nothing
                Case XLDataType.Boolean
                    Return v.GetBoolean()
                Case XLDataType.Number
                    Return v.GetNumber()
                Case XLDataType.Text
                    Return v.GetText()
                Case XLDataType.DateTime
                    Return v.GetDateTime()
                Case XLDataType.TimeSpan
                    Return v.GetTimeSpan().TotalDays
                Case Else
                    Return v.ToString()
            End Select
        End Function

    End Class

    ''' <summary>One workbook, its sheets kept in memory.</summary>
    Public Class Workbook

        Private ReadOnly owner As Workbooks
        Private ReadOnly sheets As New List(Of Worksheet)

        Friend Sub New(books As Workbooks)
            owner = books
        End Sub

        Friend Sub AddSheet(sheet As Worksheet)
            sheets.Add(sheet)
        End Sub

        ''' <summary>The first sheet.</summary>
        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return sheets(0)
            End Get
        End Property

        ''' <summary>The sheet with this name. Like Excel, the name is matched regardless of case.</summary>
        Public ReadOnly Property Worksheets(Index As String) As Worksheet
            Get
                For Each sheet As Worksheet In sheets
                    If String.Equals(sheet.Name, Index, StringComparison.OrdinalIgnoreCase) Then
                        Return sheet
                    End If
                Next
                Throw New System.Runtime.InteropServices.COMException("Invalid index. (Exception from HRESULT: 0x8002000B (DISP_E_BADINDEX))", &H8002000B)
            End Get
        End Property

        ''' <summary>Writes the workbook to an .xlsx file, replacing any file of that name.</summary>
        Public Sub SaveAs(Filename As String)
            Using xlBook As New XLWorkbook()
                For Each sheet As Worksheet In sheets
                    sheet.WriteTo(xlBook.Worksheets.Add(sheet.Name))
                Next
                xlBook.SaveAs(Filename)
            End Using
        End Sub

        ''' <summary>Closes the workbook. Only closing without saving is called.</summary>
        Public Sub Close(SaveChanges As Boolean)
            owner.Remove(Me)
        End Sub

    End Class

    ''' <summary>One sheet: its cell values and its merged areas.</summary>
    Public Class Worksheet

        Private ReadOnly sheetName As String
        Private ReadOnly values As New Dictionary(Of Tuple(Of Integer, Integer), Object)
        Private ReadOnly merges As New List(Of Integer())

        Friend Sub New(name As String)
            sheetName = name
        End Sub

        Friend ReadOnly Property Name As String
            Get
                Return sheetName
            End Get
        End Property

        ''' <summary>
        ''' All cells of the sheet. Cells(row, col) is one cell through Range's default property,
        ''' and Cells(row, col) = value stores the value.
        ''' </summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, 1048576, 16384)
            End Get
        End Property

        ''' <summary>The cells of an address such as "A2" or "A2:C2".</summary>
        Public ReadOnly Property Range(Cell1 As String) As Range
            Get
                Dim parts() As String = Cell1.Split(":"c)
                Dim firstRow As Integer
                Dim firstCol As Integer
                Dim lastRow As Integer
                Dim lastCol As Integer
                ParseAddress(parts(0), firstRow, firstCol)
                If parts.Length > 1 Then
                    ParseAddress(parts(1), lastRow, lastCol)
                Else
                    lastRow = firstRow
                    lastCol = firstCol
                End If
                Return New Range(Me, Math.Min(firstRow, lastRow), Math.Min(firstCol, lastCol), Math.Max(firstRow, lastRow), Math.Max(firstCol, lastCol))
            End Get
        End Property

        ''' <summary>Reads an address such as "C12" as row 12, column 3.</summary>
        Private Shared Sub ParseAddress(address As String, ByRef row As Integer, ByRef col As Integer)
            Dim text As String = address.Trim().Replace("$", "").ToUpperInvariant()
            Dim i As Integer = 0
            col = 0
            Do While i < text.Length AndAlso Char.IsLetter(text(i))
                col = col * 26 + (AscW(text(i)) - AscW("A"c) + 1)
                i += 1
            Loop
            If col = 0 OrElse i = text.Length OrElse Not Integer.TryParse(text.Substring(i), row) Then
                Throw New System.Runtime.InteropServices.COMException("Exception from HRESULT: 0x800A03EC", &H800A03EC)
            End If
        End Sub

        Friend Function GetCell(row As Integer, col As Integer) As Object
            Dim value As Object = Nothing
            values.TryGetValue(Tuple.Create(row, col), value)
            Return value
        End Function

        ''' <summary>
        ''' Stores a value as Excel keeps it: numbers as Double, text as String. Nothing or an
        ''' empty string clears the cell.
        ''' </summary>
        Friend Sub SetCell(row As Integer, col As Integer, value As Object)
            Dim key As Tuple(Of Integer, Integer) = Tuple.Create(row, col)
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse (TypeOf value Is String AndAlso CStr(value) = "") Then
                values.Remove(key)
            ElseIf TypeOf value Is String OrElse TypeOf value Is Boolean OrElse TypeOf value Is Date Then
                values(key) = value
            ElseIf TypeOf value Is Byte OrElse TypeOf value Is SByte OrElse TypeOf value Is Short OrElse
                   TypeOf value Is UShort OrElse TypeOf value Is Integer OrElse TypeOf value Is UInteger OrElse
                   TypeOf value Is Long OrElse TypeOf value Is ULong OrElse TypeOf value Is Single OrElse
                   TypeOf value Is Double OrElse TypeOf value Is Decimal Then
                values(key) = Convert.ToDouble(value)
            Else
                values(key) = value.ToString()
            End If
        End Sub

        Friend Sub AddMerge(firstRow As Integer, firstCol As Integer, lastRow As Integer, lastCol As Integer)
            merges.Add(New Integer() {firstRow, firstCol, lastRow, lastCol})
        End Sub

        ''' <summary>Copies the cells and merged areas into a ClosedXML sheet.</summary>
        Friend Sub WriteTo(xlSheet As IXLWorksheet)
            For Each pair As KeyValuePair(Of Tuple(Of Integer, Integer), Object) In values
                Dim xlCell As IXLCell = xlSheet.Cell(pair.Key.Item1, pair.Key.Item2)
                If TypeOf pair.Value Is Double Then
                    xlCell.SetValue(CDbl(pair.Value))
                ElseIf TypeOf pair.Value Is Boolean Then
                    xlCell.SetValue(CBool(pair.Value))
                ElseIf TypeOf pair.Value Is Date Then
                    xlCell.SetValue(CDate(pair.Value))
                Else
                    xlCell.SetValue(CStr(pair.Value))
                End If
            Next
            For Each area As Integer() In merges
                xlSheet.Range(area(0), area(1), area(2), area(3)).Merge()
            Next
        End Sub

    End Class

    ''' <summary>A block of cells on one sheet, from its first row and column to its last.</summary>
    Public Class Range

        Private ReadOnly sheet As Worksheet
        Private ReadOnly firstRow As Integer
        Private ReadOnly firstCol As Integer
        Private ReadOnly lastRow As Integer
        Private ReadOnly lastCol As Integer

        Friend Sub New(owner As Worksheet, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            sheet = owner
            firstRow = row1
            firstCol = col1
            lastRow = row2
            lastCol = col2
        End Sub

        ''' <summary>
        ''' The cell at this row and column, counted from the range's first cell. Reading gives
        ''' that cell as a Range; assigning stores a value in it.
        ''' </summary>
        Default Public Property Item(RowIndex As Integer, ColumnIndex As Integer) As Object
            Get
                Return New Range(sheet, firstRow + RowIndex - 1, firstCol + ColumnIndex - 1, firstRow + RowIndex - 1, firstCol + ColumnIndex - 1)
            End Get
            Set(value As Object)
                sheet.SetCell(firstRow + RowIndex - 1, firstCol + ColumnIndex - 1, Entered(value))
            End Set
        End Property

        ''' <summary>
        ''' Reading gives the value of the first cell. Assigning stores the value in every cell of
        ''' the range.
        ''' </summary>
        Public Property Value As Object
            Get
                Return sheet.GetCell(firstRow, firstCol)
            End Get
            Set(value As Object)
                For row As Integer = firstRow To lastRow
                    For col As Integer = firstCol To lastCol
                        sheet.SetCell(row, col, Entered(value))
                    Next
                Next
            End Set
        End Property

        ''' <summary>Merges the range; with Across True, each row of it is merged on its own.</summary>
        Public Sub Merge(Across As Boolean)
            If Across Then
                For row As Integer = firstRow To lastRow
                    sheet.AddMerge(row, firstCol, row, lastCol)
                Next
            Else
                sheet.AddMerge(firstRow, firstCol, lastRow, lastCol)
            End If
        End Sub

        ''' <summary>Text that reads as a number is kept as that number, as when typed into a cell.</summary>
        Private Shared Function Entered(value As Object) As Object
            Dim number As Double
            If TypeOf value Is String AndAlso Double.TryParse(CStr(value), number) Then
                Return number
            End If
            Return value
        End Function

    End Class

End Namespace
