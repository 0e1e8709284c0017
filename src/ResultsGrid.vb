' A SourceGrid2 grid that hosts the results cell types and moves selections out of the grid in
' three ways. Dragging with the left button past the system drag threshold builds clipboard data
' from the selection and starts a copy drag. The right-click menu offers Select All and Copy. Copy
' puts the selected range on the clipboard as tab-separated text and, when the range touches row
' or column 0, also adds ASI XML through AddSelectionToClipBoard, which gets that XML from ASIXml
' by way of a temporary file. mRect carries state from MouseDown through MouseMove to MouseUp.
Option Strict Off
Option Explicit On
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.IO
Imports System.Text
Imports System.Xml
Imports Infragistics.Win.UltraWinGrid
Imports System.Text.RegularExpressions

Class ResultsGrid
	Inherits SourceGrid2.Grid

    ''' <summary>
    ''' Drag threshold rectangle around the last left-button press; Rectangle.Empty means no drag is
    ''' pending.
    ''' </summary>
    Private mRect As Rectangle
    Private mScreenOffset As Point
    Private WithEvents mContextMenu As New ContextMenu
    Private WithEvents mSelect As New MenuItem("Select All")
    Private WithEvents mCopy As New MenuItem("Copy")
	''' <summary>
	''' Must be True, together with Utilities.IsStandAlone, for Copy to add the ASI XML format to
	''' the clipboard.
	''' </summary>
	Public bSupportASICopy As Boolean

    Public Sub New()
        MyBase.New()
        ' The right-click menu offers the two commands handled by mSelect_Click and mCopy_Click.
        mContextMenu.MenuItems.AddRange(New MenuItem() {mSelect, mCopy})
    End Sub

    Public Sub HidePlot()
        'do nothing with this
        'the legacy results tab grid shows and hides the plot when a user selects cell data
        'that doesn't pertain here any more
    End Sub

    Public Overrides Function GetCellsAtColumn(ByVal p_ColumnIndex As Integer) As SourceGrid2.Cells.ICellVirtual()

        Return MyBase.GetCellsAtColumn(p_ColumnIndex)

    End Function

    Public Overrides Function GetCellsAtRow(ByVal p_RowIndex As Integer) As SourceGrid2.Cells.ICellVirtual()

        Return MyBase.GetCellsAtRow(p_RowIndex)

    End Function

    Private Sub ResultsGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        Select Case e.Button

            Case MouseButtons.Left

                Dim dragSize As System.Drawing.Size = System.Windows.Forms.SystemInformation.DragSize
                ' Centres a DragSize rectangle on the press point: with a 4 by 4 DragSize and a
                ' press at (100, 50), the rectangle starts at (98, 48) and is 4 by 4.
                mRect = New Rectangle(New Point(CInt(e.X - dragSize.Width / 2), CInt(e.Y - dragSize.Height / 2)), dragSize)

            Case MouseButtons.Right

                ' Shows the menu at the click point in grid coordinates, without changing the
                ' selection first.
                mContextMenu.Show(Me, New Point(e.X, e.Y))

        End Select

    End Sub

    Private Sub ResultsGrid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        ' A drag starts only while the left button is down and the pointer has left the threshold
        ' rectangle; once MouseUp has emptied the rectangle, movement starts nothing.
        If ((e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left) AndAlso _
            (mRect <> Rectangle.Empty And mRect.Contains(e.X, e.Y) = False) Then

            mScreenOffset = System.Windows.Forms.SystemInformation.WorkingArea.Location

            Dim doRtnValue As Boolean = False
            Dim cbObjectCompleted As DataObject

            ' Passing False for bCopy fills the variable-path, text and profile formats and places
            ' them on the clipboard; the drag then carries that same clipboard object with the
            ' Copy effect.
            If AddSelectionToClipBoard(doRtnValue, Nothing) Then
                cbObjectCompleted = Clipboard.GetDataObject
                Me.DoDragDrop(cbObjectCompleted, DragDropEffects.Copy)
            End If

        End If

    End Sub

    Private Sub ResultsGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        If (e.Button = System.Windows.Forms.MouseButtons.Left) Then
            ' Clearing the rectangle here stops a later move that has no fresh press from starting
            ' a drag.
            mRect = Rectangle.Empty
        End If

    End Sub

    ''' <summary>
    ''' Builds three strings from the selection: sText and sHead from each cell's CBText, and sVar
    ''' from AxisText. With bCopy False they go on the clipboard under custom formats and Text; with
    ''' bCopy True only ASI XML is added, and only if ASI copy is enabled. Returns False for an
    ''' empty selection, for a single cell that is not a data cell, or when no CBText was collected.
    ''' </summary>
    Private Function AddSelectionToClipBoard(ByVal bCopy As Boolean, ByRef cbObjin As DataObject) As Boolean

        Dim drSelectList As SourceGrid2.Selection
        Dim dcCols() As SourceGrid2.ColumnInfo
        Dim drRows() As SourceGrid2.RowInfo
        Dim cell As SourceGrid2.Cells.Real.Cell
        Dim cellData As CellDataResultsGrid
        Dim cellColHead As CellColHeaderResultsGrid
        Dim cellRowHead As CellRowHeaderResultsGrid
        Dim i, j, k As Integer
        Dim sText As String = ""
        Dim sHead As String = ""
        Dim sVar As String = ""
        Dim cbObject As Windows.Forms.DataObject
        Dim asCBString As ASCIIEncoding
        Dim msCBStream As MemoryStream
        ' GetFormat registers or looks up each named format, and its Name is the key passed to
        ' SetData below.
        Dim varFomat As DataFormats.Format = _
            DataFormats.GetFormat("Atlas Variable Path Format")
        Dim asiFormat As DataFormats.Format = _
            DataFormats.GetFormat("ASI Format")
        Dim profCBFormat As DataFormats.Format = _
            DataFormats.GetFormat("Profile Variable Name Format")
        ' Reusing the caller's object keeps formats it already holds, such as the plain text set
        ' by Copy.
        If cbObjin Is Nothing Then
            cbObject = New DataObject
        Else
            cbObject = cbObjin
        End If
        drSelectList = Me.Selection
        ' These lengths are compared with the grid's row and column counts below to tell whole
        ' columns apart from whole rows.
        dcCols = drSelectList.SelectedColumns
        drRows = drSelectList.SelectedRows

        ' An empty selection returns before anything touches the clipboard.
        If drSelectList.Count = 0 Then
            AddSelectionToClipBoard = False
            Exit Function
        End If

        ' A single data cell contributes its CBText and AxisText with no separators; a single cell
        ' of any other type ends the function with the default False.
        If drSelectList.Count = 1 Then
            'only one cell is selected - copy it to the clipboard
            cell = Me.GetCell(drRows(0).Index, dcCols(0).Index)
            If TypeOf cell Is CellDataResultsGrid Then
                cellData = CType(cell, CellDataResultsGrid)
                If cellData.CBText IsNot Nothing Then
                    'copy Item ID to clipboard
                    sText = sText & cellData.CBText
                    'copy Alternative Description (ASI)
                    sHead = sHead & cellData.CBText
                    'copy Atlas path with brackets
                    sVar = sVar & cellData.AxisText
                End If
            Else
                Exit Function
            End If
        ElseIf drRows.Length = Me.RowsCount Then
            ' Every row is in the selection, so whole columns were chosen: each row is paired with
            ' each selected column, the entry whose row index is 0 is skipped, and CBText is taken
            ' from header and data cells.
            For j = 0 To Me.RowsCount - 1
                k = drRows(j).Index
                For i = 0 To dcCols.Length - 1
                    Dim h As Integer = dcCols(i).Index

                    If k > 0 Then
                        If TypeOf Me.GetCell(j, h) Is CellColHeaderResultsGrid Then
                            cellColHead = CType(Me.GetCell(k, h), CellColHeaderResultsGrid)
                            If cellColHead.CBText IsNot Nothing Then
                                cellColHead.CBText.Trim()
                                If cellColHead.CBText.Length > 0 Then
                                    'check CBText doesn't appear already
                                    If InStr(sText, cellColHead.CBText) = 0 Then
                                        ' InStr is a substring test, so text contained in an
                                        ' earlier entry is also skipped. In this branch sText gets
                                        ' a line break after each entry, while sHead gets one
                                        ' before each entry.
                                        sText = sText & cellColHead.CBText & ControlChars.CrLf
                                        sHead = sHead & ControlChars.CrLf & cellColHead.CBText
                                        sVar = sVar & cellColHead.AxisText & " "
                                    End If
                                End If
                            End If
                        End If
                        If TypeOf Me.GetCell(j, h) Is CellRowHeaderResultsGrid Then
                            cellRowHead = CType(Me.GetCell(k, h), CellRowHeaderResultsGrid)
                            If cellRowHead.CBText IsNot Nothing Then
                                cellRowHead.CBText.Trim()
                                If cellRowHead.CBText.Length > 0 Then
                                    'check CBText doesn't appear already
                                    If InStr(sText, cellRowHead.CBText) = 0 Then
                                        sText = sText & cellRowHead.CBText & ControlChars.CrLf
                                        sHead = sHead & ControlChars.CrLf & cellRowHead.CBText
                                        sVar = sVar & cellRowHead.AxisText & " "
                                    End If
                                End If
                            End If
                        End If
                        If TypeOf Me.GetCell(j, h) Is CellDataResultsGrid Then
                            cellData = CType(Me.GetCell(k, h), CellDataResultsGrid)
                            If cellData.CBText IsNot Nothing Then
                                cellData.CBText.Trim()
                                If cellData.CBText.Length > 0 Then
                                    'check CBText doesn't appear already
                                    If InStr(sText, cellData.CBText) = 0 Then
                                        sText = sText & cellData.CBText & ControlChars.CrLf
                                        sHead = sHead & ControlChars.CrLf & cellData.CBText
                                        sVar = sVar & cellData.AxisText & " "
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        ElseIf dcCols.Length = Me.ColumnsCount Then
            ' Whole rows were chosen: the same collection runs per selected row and column, but
            ' here sHead puts the line break after each entry, and an exception from any cell is
            ' caught so the loop moves on.
            For j = 0 To drRows.Length - 1
                k = drRows(j).Index
                For i = 0 To dcCols.Length - 1
                    Try
                        Dim h As Integer = dcCols(i).Index
                        If TypeOf Me.GetCell(k, h) Is CellRowHeaderResultsGrid Then
                            cellRowHead = CType(Me.GetCell(k, h), CellRowHeaderResultsGrid)
                            If cellRowHead.CBText IsNot Nothing Then
                                cellRowHead.CBText.Trim()
                                If cellRowHead.CBText.Length > 0 Then
                                    'check CBText doesn't appear already
                                    If InStr(sText, cellRowHead.CBText) = 0 Then
                                        sText = sText & cellRowHead.CBText & ControlChars.CrLf
                                        sHead = sHead & cellRowHead.CBText & ControlChars.CrLf
                                        sVar = sVar & cellRowHead.AxisText & " "
                                    End If
                                End If
                            End If
                        End If
                        If TypeOf Me.GetCell(k, h) Is CellColHeaderResultsGrid Then
                            cellColHead = CType(Me.GetCell(k, h), CellColHeaderResultsGrid)
                            If cellColHead.CBText IsNot Nothing Then
                                cellColHead.CBText.Trim()
                                If cellColHead.CBText.Length > 0 Then
                                    'check CBText doesn't appear already
                                    If InStr(sText, cellColHead.CBText) = 0 Then
                                        sText = sText & cellColHead.CBText & ControlChars.CrLf
                                        sHead = sHead & cellColHead.CBText & ControlChars.CrLf
                                        sVar = sVar & cellColHead.AxisText & " "
                                    End If
                                End If
                            End If
                        End If
                        If TypeOf Me.GetCell(k, h) Is CellDataResultsGrid Then
                            cellData = CType(Me.GetCell(k, h), CellDataResultsGrid)
                            If cellData.CBText IsNot Nothing Then
                                cellData.CBText.Trim()
                                If cellData.CBText.Length > 0 Then
                                    'check CBText doesn't appear already
                                    If InStr(sText, cellData.CBText) = 0 Then
                                        sText = sText & cellData.CBText & ControlChars.CrLf
                                        sHead = sHead & cellData.CBText & ControlChars.CrLf
                                        sVar = sVar & cellData.AxisText & " "
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Next
        Else
            ' we have an odd shaped selection - just copy data cells
            For Each cell In drSelectList.GetCells
                'select if this is a data cell
                If TypeOf cell Is CellDataResultsGrid Then
                    ' Here CBText is appended even if it is already present. sVar is deduplicated
                    ' by an escaped regex search, which also matches an AxisText that occurs
                    ' inside a longer earlier entry.
                    cellData = CType(cell, CellDataResultsGrid)
                    If cellData.CBText IsNot Nothing Then
                        sText = sText & cellData.CBText & ControlChars.CrLf
                        sHead = sHead & cellData.CBText & ControlChars.CrLf
                        'Check that a result variable is not added more than once; due to a bug, which failed to show
                        'the units changes on the profile columns, some grid cells (col/row) had the same Result Item ID,
                        'yielding repetitions of the result items.
                        If Not cellData.AxisText Is Nothing Then
                            If Not Regex.IsMatch(sVar, Regex.Escape(cellData.AxisText)) Then
                                sVar = sVar & cellData.AxisText & " "
                            End If
                        End If
                    End If
                End If
            Next
        End If

        'add Flowsheet header for ASI functionality
        'Need to trim off the last cr/line for sText and
        'then add a null for the matlab program, otherwise it it
        'not parsing correctly with extremely long user names

        sText = sText.TrimEnd(ControlChars.CrLf.ToCharArray())
        ' Only trailing CR and LF characters are trimmed; spaces are kept.
        sHead = sHead.TrimEnd(ControlChars.CrLf.ToCharArray())
        sVar = sVar.TrimEnd(ControlChars.CrLf.ToCharArray())

        If sText <> "" Then
            ' For CBText values P1 and P2 collected one per line, the trimmed text P1 CRLF P2
            ' becomes Flowsheet CRLF P1 CRLF P2, followed by a null character.
            sText = "Flowsheet" & ControlChars.CrLf & sText & ControlChars.NullChar

            'copy Alternative Description to clipboard
            sHead = sHead & ControlChars.NullChar

            'copy Atlas path with brackets to clipboard
            sVar = sVar & ControlChars.NullChar

            'create a object to convert string to byte array for passing to clipboard
            asCBString = New ASCIIEncoding

            'if copy is clicked then set the clipboard
            If Not bCopy Then
                'set clipboard for AtlasReorderView
                msCBStream = New IO.MemoryStream(asCBString.GetBytes(sText.ToCharArray), 0, sText.ToCharArray.Length)
                ' The same stream object is registered under the variable-path format and under
                ' plain Text; ASCIIEncoding turns any non-ASCII character into a question mark.
                cbObject.SetData(varFomat.Name, False, msCBStream)
                cbObject.SetData(DataFormats.Text, False, msCBStream)

                'set clipboard for Atlas 'Set as Axis' option
                msCBStream = New IO.MemoryStream(asCBString.GetBytes(sVar.ToCharArray), 0, sVar.ToCharArray.Length)
                ' sVar, the space-separated AxisText list, goes under the profile variable format.
                cbObject.SetData(profCBFormat.Name, False, msCBStream)

                Clipboard.SetDataObject(cbObject)
            Else
                'Copy to ASI Variable
                If bSupportASICopy = True And Utilities.IsStandAlone = True Then
                    ' The XML is built from sHead, whose line breaks ASIXml splits into one item
                    ' per entry.
                    Dim aXmlText As String = ASIXml(sHead)
                    msCBStream = New IO.MemoryStream(asCBString.GetBytes(aXmlText.ToCharArray), 0, aXmlText.ToCharArray.Length)
                    cbObject.SetData(asiFormat.Name, False, msCBStream)
                    Clipboard.SetDataObject(cbObject)
                End If
            End If

            ' Returns True whenever text was collected, even when bCopy is True and nothing was
            ' added because ASI copy is off.
            AddSelectionToClipBoard = True
        Else
            AddSelectionToClipBoard = False
        End If

    End Function

    ''' <summary>
    ''' Writes an XML document holding a Selection element with a fixed product string, the version,
    ''' the file moniker and one Item/Path per entry to a temp file. It then reads the file back and
    ''' returns the loaded document's InnerXml as the clipboard string.
    ''' </summary>
    Private Function ASIXml(ByVal ASIInfo As String) As String

        Dim xmlFileName As String
        ' assemble the string for copying to the ClipBoard(CB)
        xmlFileName = System.IO.Path.Combine(System.IO.Path.GetTempPath, "BSP_ASI_" & Utilities.InternalVersion & Utilities.DocName)
        ' ChangeExtension replaces whatever extension the joined name ends with by xml, and the
        ' writer below overwrites that temp file on every call.
        xmlFileName = System.IO.Path.ChangeExtension(xmlFileName, "xml")
        Dim xmlText As New XmlTextWriter(xmlFileName, Nothing)
        Dim startInfo As String
        Dim countASI As Integer
        Dim aryASI As String()

        ' Splitting on both CR and LF means each CRLF pair yields an empty piece between them.
        aryASI = ASIInfo.Split(ControlChars.Cr, ControlChars.Cr, ControlChars.Lf)
        countASI = aryASI.Count

        ' make the XML doc for passing to the CB
        xmlText.WriteStartDocument()

        xmlText.WriteStartElement("Selection")

        xmlText.WriteStartElement("Product")
        xmlText.WriteString("Contoso BatchSep")
        xmlText.WriteEndElement()
        xmlText.WriteStartElement("Version")
        xmlText.WriteString(Utilities.InternalVersion)
        xmlText.WriteEndElement()
        xmlText.WriteStartElement("FileMoniker")
        xmlText.WriteString(Utilities.FullDocName)
        xmlText.WriteEndElement()

        xmlText.WriteStartElement("Items")
        For ii = 0 To countASI - 1
            ' Entries of two characters or fewer are skipped, which drops those empty pieces; each
            ' kept entry is prefixed, so FEED becomes Top.appModel.Flowsheet.FEED.
            If aryASI(ii).Length > 2 Then
                xmlText.WriteStartElement("Item")
                xmlText.WriteStartElement("Path")
                startInfo = "Top.appModel.Flowsheet." & aryASI(ii)
                xmlText.WriteString(startInfo)
                xmlText.WriteEndElement()
                xmlText.WriteEndElement()
            End If
        Next
        xmlText.WriteEndElement()
        xmlText.WriteEndElement()
        xmlText.WriteEndDocument()
        ' The writer must be closed before the same file is opened for reading.
        xmlText.Close()
        ' start reading back information on the copy list
        Dim dummyXmlText As New XmlTextReader(xmlFileName)
        ' DTD processing is refused when the file is read back.
        dummyXmlText.DtdProcessing = DtdProcessing.Prohibit
        dummyXmlText.Read()
        Dim xmlCopy As New Xml.XmlDocument
        xmlCopy.Load(dummyXmlText)
        Dim xmlCBText As String = xmlCopy.InnerXml
        dummyXmlText.Close()
        Return xmlCBText
    End Function

    Private Sub mSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mSelect.Click

        ' Adds the grid's complete range, the same as clicking the top-left header cell.
        Selection.AddRange(CompleteRange)

    End Sub

    ''' <summary>
    ''' Copies the rectangle from Selection.GetRange as tab-separated rows that each end in CRLF, so
    ''' rows 1 to 2 and columns 0 to 1 holding a, b, c, d give a TAB b CRLF c TAB d CRLF.
    ''' </summary>
    Private Sub mCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mCopy.Click

        Dim i, j As Integer
        Dim s As String = ""
        Dim cbObject As New DataObject

        Dim cr As SourceGrid2.Range = Selection.GetRange()

        For i = cr.Start.Row To cr.End.Row
            For j = cr.Start.Column To cr.End.Column
                ' Each cell in the rectangle is marked selected as it is read.
                Item(i, j).Select = True
                If j = cr.Start.Column Then
                    s &= Item(i, j).Value
                Else
                    s = s & ControlChars.Tab & Item(i, j).Value
                End If
            Next
            s &= ControlChars.CrLf
        Next

        ' Passing True lets the text also be offered in compatible converted formats.
        cbObject.SetData(DataFormats.Text, True, s)

        Clipboard.SetDataObject(cbObject)

        ' Only a range that includes row 0 or column 0 adds the ASI XML, and it goes into the same
        ' data object so the plain text stays with it.
        If (cr.Start.Column = 0 Or cr.Start.Row = 0) Then
            AddSelectionToClipBoard(True, cbObject)
        End If

    End Sub

End Class
