' Colours grid cells to show which model entries still hold their default value, and validates the
' grid's rows. DisplayDefaults walks each grid row with the Table row of the same index, builds a
' model route from the row's first column and the column's ARMGridColInfo, and resolves it through
' ControlContext to compare Value with DefaultValue. Validate clears row errors, runs the stage
' checks and repaints the grid.
Imports Infragistics.Win

Partial Public Class ctlARMGridInf
    Inherits ctlABSForm

    ''' <summary>
    ''' Shades each visible, tagged cell gray when its model value still equals its default, and
    ''' sets the window colour as the back colour otherwise.
    ''' </summary>
    Public Sub DisplayDefaults()
        Dim grdColInf As ARMGridColInfo
        Dim dataRow As DataRow
        Dim intID As Integer
        Dim strName As String, objDef As Object
        Dim strRoute As String
        Dim startRow As Integer
        Dim EndRow As Integer
        Dim col As UltraWinGrid.UltraGridColumn

        'check if row is unitsrow
        If hasUnitsRow Then
            ' Row 0 holds units when a units row exists, so shading starts at row 1; grid.Rows(i)
            ' and Table.Rows(i) are paired by the same index i.
            startRow = 1
        Else
            startRow = 0
        End If

        EndRow = Grid.Rows.Count - 1

        Try
            For i As Integer = startRow To EndRow
                ' dataRow is only read inside the i < Table.Rows.Count branch, so it is not needed
                ' for later rows.
                If i < Table.Rows.Count Then dataRow = Table.Rows(i)
                For Each col In grid.DisplayLayout.Bands(0).Columns
                    If Not col.Hidden Then

                        'if the column in the grid has no tag - no ams value
                        'this column should not be displayed
                        grdColInf = col.Tag
                        ' Columns whose Tag is not an ARMGridColInfo, or whose info Tag is empty,
                        ' keep whatever back colour they already have.
                        If Not grdColInf Is Nothing Then
                            If grdColInf.Tag <> "" Then
                                If i < Table.Rows.Count Then
                                    strRoute = ""
                                    ' With ACMIntParamName set, the first column is read as an
                                    ' integer ID and put into the {0} placeholder of Route, so a
                                    ' Route of "A({0})" with ID 3 becomes "A(3)".
                                    If ACMIntParamName <> "" Then
                                        intID = dataRow(0)
                                        strRoute = System.String.Format(grdColInf.Route, intID)
                                    Else
                                        strName = dataRow(0)
                                        If strName <> "" Then
                                            strRoute = System.String.Format(grdColInf.Route, strName)
                                        End If
                                    End If
                                    If strRoute <> "" Then
                                        objDef = ControlContext.resolve(strRoute)
                                        If grdColInf.DataType Is GetType(Single) Then
                                            ' objDef is late bound, so DefaultValue and Value are
                                            ' looked up at run time. Singles use a 1e-5 tolerance:
                                            ' a default of 1.0 and a value of 1.000004 shade gray,
                                            ' while a value of 1.0001 does not.
                                            If Math.Abs(objDef.DefaultValue - objDef.Value) < 0.00001 Then
                                                grid.Rows(i).Cells(col).Appearance.BackColor = Color.Gray
                                            Else
                                                grid.Rows(i).Cells(col).Appearance.BackColor = SystemColors.Window
                                            End If
                                        ElseIf grdColInf.DataType Is GetType(String) Then
                                            If objDef.DefaultValue = objDef.Value Then
                                                grid.Rows(i).Cells(col).Appearance.BackColor = Color.Gray
                                            Else
                                                grid.Rows(i).Cells(col).Appearance.BackColor = SystemColors.Window
                                            End If
                                        Else
                                            ' Data types other than Single and String are never
                                            ' shaded gray.
                                            grid.Rows(i).Cells(col).Appearance.BackColor = SystemColors.Window
                                        End If
                                    Else
                                        grid.Rows(i).Cells(col).Appearance.BackColor = SystemColors.Window
                                    End If
                                Else
                                    If Not grdColInf Is Nothing Then
                                        grid.Rows(i).Cells(col).Appearance.BackColor = SystemColors.Window
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next col
            Next

        Catch ex As System.Runtime.InteropServices.COMException
            ' An exception ends the whole loop. Cells not yet visited keep their old colours, and
            ' the message is shown without being rethrown.
            Utilities.ABMDlgMsgBox("COM exception: " & vbNewLine & ex.message & vbNewLine & ex.source & vbNewLine & ex.StackTrace)
        Catch ex As Exception
            Utilities.ABMDlgMsgBox("Unhandled exception: " & vbNewLine & ex.message & vbNewLine & ex.source & vbNewLine & ex.StackTrace)
        End Try
    End Sub

#Region "Class Validation"
    ''' <summary>
    ''' Shadows hides the base Validate, so a call made through a base-type reference runs the base
    ''' version instead.
    ''' </summary>
    Public Overridable Shadows Function Validate() As Boolean
        Dim CurrentRow As DataRow

        ' The result depends only on ErrorMsg being empty after the checks, so it is cleared
        ' first.
        ErrorMsg = ""

        ' Clears errors left by an earlier run so they do not persist after being corrected.
        For Each CurrentRow In Table.Rows
            CurrentRow.ClearErrors()
        Next

        ' Stage checks run only for sectioned grids, and the overlap check is skipped when
        ' overlaps are allowed.
        If HasSections Then
            ValidateStageEntries()
            If Not StageOverlapAllowed Then
                ValidateStageOverlaps()
            End If
        End If

        ' Repaints the grid so that row errors set or cleared above become visible.
        grdGrid.Invalidate()

        Return IIf(ErrorMsg = "", True, False)
    End Function
#End Region

End Class
