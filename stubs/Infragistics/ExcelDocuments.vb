' Stand-in for the Infragistics.Documents.Excel assembly: a workbook read from an .xlsx file
' (through the DocumentFormat.OpenXml package), giving each worksheet's rows and their cells with
' the cells' values: shared and inline strings as String, numbers as Double, booleans as Boolean,
' any other typed cell as its text.
Imports DocumentFormat.OpenXml.Packaging
Imports S = DocumentFormat.OpenXml.Spreadsheet

Namespace Infragistics.Documents.Excel

    Public Class Workbook
        Private ReadOnly mWorksheets As New List(Of Worksheet)

        Public ReadOnly Property Worksheets As IList(Of Worksheet)
            Get
                Return mWorksheets.AsReadOnly()
            End Get
        End Property

        ''' <summary>Reads the whole file, its sheets in workbook order, and closes it.</summary>
        Public Shared Function Load(fileName As String) As Workbook
            Dim wb As New Workbook()
            Using doc = SpreadsheetDocument.Open(fileName, False)
                Dim wbPart = doc.WorkbookPart
                Dim strings As New List(Of String)
                If wbPart.SharedStringTablePart IsNot Nothing Then
                    For Each si In wbPart.SharedStringTablePart.SharedStringTable.Elements(Of S.SharedStringItem)()
                        strings.Add(si.InnerText)
                    Next
                End If
                For Each sh In wbPart.Workbook.Sheets.Elements(Of S.Sheet)()
                    Dim ws As New Worksheet()
                    Dim part = DirectCast(wbPart.GetPartById(sh.Id.Value), WorksheetPart)
                    Dim data = part.Worksheet.GetFirstChild(Of S.SheetData)()
                    If data IsNot Nothing Then
                        For Each r In data.Elements(Of S.Row)()
                            Dim row As New WorksheetRow()
                            Dim col As Integer = -1
                            For Each c In r.Elements(Of S.Cell)()
                                col = If(c.CellReference Is Nothing, col + 1, ColumnOf(c.CellReference.Value))
                                row.mCells.Add(New WorksheetCell(col, ValueOf(c, strings)))
                            Next
                            ws.mRows.Add(row)
                        Next
                    End If
                    wb.mWorksheets.Add(ws)
                Next
            End Using
            Return wb
        End Function

        ''' <summary>Zero-based column of a reference such as "AB12" (A = 0).</summary>
        Private Shared Function ColumnOf(reference As String) As Integer
            Dim n As Integer = 0
            For Each ch As Char In reference.ToUpperInvariant()
                If ch < "A"c OrElse ch > "Z"c Then Exit For
                n = n * 26 + (AscW(ch) - AscW("A"c) + 1)
            Next
            Return n - 1
        End Function

        Private Shared Function ValueOf(c As S.Cell, strings As List(Of String)) As Object
            Dim text As String = If(c.CellValue Is Nothing, Nothing, c.CellValue.Text)
            If c.DataType Is Nothing OrElse c.DataType.Value.Equals(S.CellValues.Number) Then
                If String.IsNullOrEmpty(text) Then Return Nothing
                Return Double.Parse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
            End If
            Dim kind = c.DataType.Value
            If kind.Equals(S.CellValues.SharedString) Then Return strings(Integer.Parse(text, Globalization.CultureInfo.InvariantCulture))
            If kind.Equals(S.CellValues.InlineString) Then Return If(c.InlineString Is Nothing, "", c.InlineString.InnerText)
            If kind.Equals(S.CellValues.Boolean) Then Return text = "1"
            Return text
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly mRows As New List(Of WorksheetRow)

        ''' <summary>The rows the sheet holds, in order (rows the file leaves out are not listed).</summary>
        Public ReadOnly Property Rows As IEnumerable(Of WorksheetRow)
            Get
                Return mRows.AsReadOnly()
            End Get
        End Property
    End Class

    Public Class WorksheetRow
        Friend ReadOnly mCells As New List(Of WorksheetCell)

        ''' <summary>The cells the row holds, in order (cells the file leaves out are not listed).</summary>
        Public ReadOnly Property Cells As IEnumerable(Of WorksheetCell)
            Get
                Return mCells.AsReadOnly()
            End Get
        End Property
    End Class

    Public Class WorksheetCell
        Private ReadOnly mColumnIndex As Integer
        Private ReadOnly mValue As Object

        Friend Sub New(columnIndex As Integer, value As Object)
            mColumnIndex = columnIndex
            mValue = value
        End Sub

        Public ReadOnly Property ColumnIndex As Integer
            Get
                Return mColumnIndex
            End Get
        End Property

        Public ReadOnly Property Value As Object
            Get
                Return mValue
            End Get
        End Property
    End Class

End Namespace
