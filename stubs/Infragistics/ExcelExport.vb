' Stand-in for Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter: a component that
' writes a grid's visible columns (header captions) and rows (the cells' shown text, numbers as
' numbers) to an .xlsx workbook, through the DocumentFormat.OpenXml package.
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

Namespace Infragistics.Win.UltraWinGrid.ExcelExport

    Public Class UltraGridExcelExporter
        Inherits System.ComponentModel.Component

        Public Sub New()
        End Sub

        Public Sub New(container As System.ComponentModel.IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' Writes only header captions, cell text and plain numbers, with no column widths, fonts,
        ''' colours or number formats, whereas the library's exporter carries the grid's appearance
        ''' and column widths over to the sheet.
        ''' </summary>
        Public Sub Export(grid As UltraGrid, fileName As String)
            Dim cols = grid.VisibleColumnsInOrder()
            Using doc = SpreadsheetDocument.Create(fileName, SpreadsheetDocumentType.Workbook)
                Dim wbPart = doc.AddWorkbookPart()
                wbPart.Workbook = New Workbook()
                Dim wsPart = wbPart.AddNewPart(Of WorksheetPart)()
                Dim data As New SheetData()
                Dim header As New Row()
                For Each c In cols
                    header.Append(TextCell(If(c.Header.Caption, c.Key)))
                Next
                data.Append(header)
                For i = 0 To grid.Rows.Count - 1
                    Dim r = grid.Rows(i)
                    If r.Hidden Then Continue For
                    Dim row As New Row()
                    For Each c In cols
                        Dim v = r.Cells(c).Value
                        If (TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Integer OrElse TypeOf v Is Decimal OrElse TypeOf v Is Long) AndAlso r.Cells(c).ValueList Is Nothing Then
                            row.Append(New Cell() With {.DataType = CellValues.Number, .CellValue = New CellValue(Convert.ToDouble(v))})
                        Else
                            row.Append(TextCell(r.Cells(c).Text))
                        End If
                    Next
                    data.Append(row)
                Next
                wsPart.Worksheet = New Worksheet(data)
                Dim sheets = wbPart.Workbook.AppendChild(New Sheets())
                sheets.Append(New Sheet() With {.Id = wbPart.GetIdOfPart(wsPart), .SheetId = 1UI, .Name = "Sheet1"})
                wbPart.Workbook.Save()
            End Using
        End Sub

        Private Shared Function TextCell(text As String) As Cell
            Return New Cell() With {.DataType = CellValues.InlineString, .InlineString = New InlineString(New Text(If(text, "")))}
        End Function
    End Class

End Namespace
