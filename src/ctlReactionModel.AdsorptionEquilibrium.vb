' Edits one reaction's adsorption expression and its equilibrium-constant settings inside the
' reaction-model control. TableAdsConcExp has three kinds of columns: a Component column, numbered
' term columns holding each component's power, and a trailing "New term" column. Deleting,
' pasting, renaming and captioning keep that layout, and each edit ends in UpdateAdsorption.
' UpdateAdsSummary turns the table and the coefficient text boxes into readable formulas. The
' equilibrium part reads the reaction at iRxn from KinProc, shows or hides its section, and writes
' the chosen Keq method to both the reaction and ControlContext. The shared isInitialising flag
' mutes the option handlers.
Imports System
Imports System.Environment
Imports System.Drawing
Imports System.Collections
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Data
Imports SourceGrid2
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Math
Imports System.Object


Partial Friend Class ctlReactionModel
    Inherits ATNodeControl

#Region "Adsorption"
    ''' <summary>
    ''' Removes the selected columns, or if no column is selected, the selected rows. Columns whose
    ''' caption is Component or New term are never removed. Names are collected into alCol first, so
    ''' the table is not changed while the grid's selection is being enumerated.
    ''' </summary>
    Private Sub DeleleAdsExp()
        Try
            Dim ColName As String
            If grdAdsConcExp.Selected.Columns.Count > 0 Then
                Dim tmpCOLCount As Integer = TableAdsConcExp.Columns.Count
                Dim alCol As New ArrayList
                For Each COL As Infragistics.Win.UltraWinGrid.ColumnHeader In grdAdsConcExp.Selected.Columns
                    ColName = COL.Caption
                    If ColName <> "Component" And ColName <> "New term" Then
                        alCol.Add(ColName)
                    End If
                Next
                For Each ColName In alCol
                    TableAdsConcExp.Columns.Remove(ColName)
                Next
                TableAdsConcExp.AcceptChanges()
                ' The remaining columns are renamed and recaptioned so the term numbers stay
                ' contiguous. For example, removing Term 2 from Term 1..Term 3 leaves Term 1 and
                ' Term 2 followed by New term.
                UpdateAdsConcExpColumnNames()
                UpdateAdsConcExpColumnCaptions()
                UpdateAdsorption()
                ' The selected columns no longer exist, so the selection is cleared.
                grdAdsConcExp.Selected.Columns.Clear()
            ElseIf grdAdsConcExp.Selected.Rows.Count > 0 Then
                grdAdsConcExp.DeleteSelectedRows()
                ' AcceptChanges drops the rows left in the Deleted state. Reading a field of a
                ' deleted row throws, and UpdateAdsSummary reads every row in the table.
                TableAdsConcExp.AcceptChanges()
                UpdateAdsorption()
            Else
                Utils.ABMMsgBox("Please select a row or column to remove")
            End If
        Catch ex As System.Runtime.InteropServices.COMException
            Dim sMsg As String
            sMsg = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & sMsg)
        Catch ex As System.Exception
            Dim sMsg As String
            sMsg = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
        End Try
    End Sub

    ''' <summary>
    ''' Sets column widths: 80 for Component, 50 for each term and 60 for the last column. For a
    ''' table with 5 columns, columns 1 to 3 become Term 1 to Term 3 and column 4 becomes New term.
    ''' This assumes band 0's columns are in the same order as the table's columns.
    ''' </summary>
    Sub UpdateAdsConcExpColumnCaptions()
        grdAdsConcExp.DisplayLayout.Bands(0).Columns(0).Width = 80

        Dim TermCount As Integer = TableAdsConcExp.Columns.Count
        For ColIndex As Integer = 1 To TermCount - 2
            grdAdsConcExp.DisplayLayout.Bands(0).Columns(ColIndex).Width = 50
            grdAdsConcExp.DisplayLayout.Bands(0).Columns(ColIndex).Header.Caption = "Term " & ColIndex.ToString
        Next
        grdAdsConcExp.DisplayLayout.Bands(0).Columns(TermCount - 1).Width = 60
        grdAdsConcExp.DisplayLayout.Bands(0).Columns(TermCount - 1).Header.Caption = "New term"
    End Sub

    ''' <summary>
    ''' Renames every column after Component, including the trailing one. The last column therefore
    ''' gets a name "Term n" while its caption stays "New term", which is why DeleleAdsExp checks
    ''' the caption rather than the name.
    ''' </summary>
    Sub UpdateAdsConcExpColumnNames()

        For ColIndex As Integer = 1 To TableAdsConcExp.Columns.Count - 1
            TableAdsConcExp.Columns(ColIndex).ColumnName = "Term " & ColIndex.ToString
        Next
    End Sub

    ''' <summary>
    ''' Builds the adsorption formula term by term; the loop stops one column short so the New term
    ''' column is skipped. Suppose components A and B have powers 1 and 2 in Term 1 and 0 and 0 in
    ''' Term 2. The result is "Adsorption={ K1*[A]*[B]^2 + K2 }". A power of 0 drops the factor, and
    ''' a power of 1 is written with no exponent.
    ''' </summary>
    Sub UpdateAdsSummary()
        Dim StrComp, StrPower As String
        Dim dAdsPower As Single
        Try
            Dim sTerm, sSubTerm, sPower, sTxtPower As String
            Dim dPower As Single
            Dim iCountSubTerm As Short
            sTerm = "Adsorption={ "
            With TableAdsConcExp
                Dim iTermCount, iCompCount As Integer
                iTermCount = .Columns.Count
                iCompCount = .Rows.Count
                If iCompCount > 0 Then
                    For iTerm As Integer = 1 To iTermCount - 2
                        sSubTerm = ""
                        iCountSubTerm = 0
                        For iComp As Integer = 0 To iCompCount - 1
                            StrComp = CStr(.Rows(iComp).Item("Component"))
                            ' A DBNull or non-numeric cell makes CSng throw, and that error is
                            ' shown by the generic handler below.
                            dPower = CSng(.Rows(iComp).Item(iTerm))
                            If dPower = 1 Then
                                sPower = ""
                            Else
                                sPower = "^" & CStr(dPower)
                            End If
                            If dPower <> 0 Then
                                If iCountSubTerm > 0 Then
                                    sSubTerm = sSubTerm & "*"
                                End If
                                sSubTerm = sSubTerm & "[" & StrComp & "]" & sPower
                                iCountSubTerm = iCountSubTerm + 1
                            End If
                        Next
                        If iTerm > 1 Then
                            sTerm = sTerm & " + "
                        End If
                        If iCountSubTerm > 0 Then
                            sTerm = sTerm & "K" & iTerm.ToString & "*" & sSubTerm
                        Else
                            sTerm = sTerm & "K" & iTerm.ToString
                        End If
                    Next
                End If
            End With
            sTerm = sTerm & " }"
            StrPower = Trim(TxtAdsPower.Text)
            ' An empty power box leaves dAdsPower at 0 and no exponent is added. Any value other
            ' than 1 is appended as the box's own text, for example "... }^2".
            If StrPower <> "" Then dAdsPower = CSng(StrPower)
            If StrPower <> "" And dAdsPower <> 1 Then
                sTerm = sTerm & "^" & StrPower
            End If
            txtAdsExpression.Text = sTerm

            Dim StrA, StrB, StrC, StrD As String
            Dim dA, dB, dC, dD As Single
            StrA = Trim(TxtAdsA.Text)
            If StrA <> "" Then dA = CSng(TxtAdsA.Text)
            ' Builds ln(K<term>)=A+B/T+C*ln(T)+D*T for the term chosen in CmbTerm. A is always
            ' written, even when it is empty. B, C and D are added only when their magnitude
            ' exceeds 1e-20. For example, A=1.5, B=200, C=0 and D empty give "ln(K1)=1.5+200/T".
            sTxtPower = "ln(K" & CmbTerm.Text & ")="
            sTxtPower = sTxtPower & StrA

            StrB = Trim(TxtAdsB.Text)
            ' AndAlso keeps CSng from running on an empty box.
            If StrB <> "" AndAlso Math.Abs(CSng(StrB)) > 0.00000000000000000001 Then
                sTxtPower = sTxtPower & "+" & StrB & "/T"
            End If
            StrC = Trim(TxtAdsC.Text)
            If StrC <> "" AndAlso Math.Abs(CSng(StrC)) > 0.00000000000000000001 Then
                sTxtPower = sTxtPower & "+" & StrC & "*ln(T)"
            End If
            StrD = Trim(TxtAdsD.Text)
            If StrD <> "" AndAlso Math.Abs(CSng(StrD)) > 0.00000000000000000001 Then
                sTxtPower = sTxtPower & "+" & StrD & "*T"
            End If
            TxtKAds.Text = sTxtPower

        Catch ex As System.Runtime.InteropServices.COMException
            Dim sMsg As String
            sMsg = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & sMsg)
        Catch ex As System.Exception
            Dim sMsg As String
            sMsg = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking a cell or entering edit mode enables plain copy and paste but not copy with
    ''' headers.
    ''' </summary>
    Private Sub grdAdsConcExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdAdsConcExp.Click, grdAdsConcExp.AfterEnterEditMode
        CopywithheadersAdsConcExpTSMI.Enabled = False
        CopyAdsConcExpTSMI.Enabled = True
        PasteAdsConcExpTSMI.Enabled = True
    End Sub
    ''' <summary>
    ''' While a cell's drop-down list is opening, all three clipboard menu items are disabled.
    ''' </summary>
    Private Sub grdAdsConcExp_BeforeCellListDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles grdAdsConcExp.BeforeCellListDropDown
        CopywithheadersAdsConcExpTSMI.Enabled = False
        CopyAdsConcExpTSMI.Enabled = False
        PasteAdsConcExpTSMI.Enabled = False
    End Sub
    ''' <summary>
    ''' The column-chooser button is used to select the whole grid instead. The chooser is
    ''' cancelled, copy with headers is enabled and paste is disabled.
    ''' </summary>
    Private Sub grdAdsConcExp_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles grdAdsConcExp.BeforeColumnChooserDisplayed
        e.Cancel = True
        CopywithheadersAdsConcExpTSMI.Enabled = True
        PasteAdsConcExpTSMI.Enabled = False
        SelectEntireGrid(sender)
    End Sub
    Private Sub CopywithheadersAdsConcExpTSMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopywithheadersAdsConcExpTSMI.Click
        CopyEntireGrid(grdAdsConcExp)
    End Sub
    Private Sub CopyAdsConcExpTSMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyAdsConcExpTSMI.Click
        CopyGrid(grdAdsConcExp)
    End Sub
    ''' <summary>
    ''' Pastes tab-separated clipboard text into the grid. bPaste stays True for the whole paste and
    ''' is reset in Finally, even when an error occurs.
    ''' </summary>
    Private Sub PasteAdsConcExpTSMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasteAdsConcExpTSMI.Click
        Dim iCopyRowsCount As Integer = 0
        Dim iCopyColsCount As Integer = 0
        Dim arrDataRow() As String
        Dim iGridRowCount As Integer
        Dim iGridColCount As Integer
        Dim iSelectedColIndex As Integer
        bPaste = True
        Try
            Dim strData As String = Clipboard.GetText(TextDataFormat.Text)
            If strData.Trim() = String.Empty Then
                Exit Try
            End If
            ' A trailing CR and then a trailing CRLF are stripped, so a spreadsheet copy does not
            ' produce an extra empty row.
            If strData.EndsWith(vbCr) Then
                strData = strData.Substring(0, strData.LastIndexOf(vbCr))
            End If
            ' Strip trailing "CR" copied from Excel, cause multiple line copy due to >1 "CRLF"
            If strData.EndsWith(vbCrLf) Then
                strData = strData.Substring(0, strData.LastIndexOf(vbCrLf))
            End If

            ' Rows are split on CR and the column count is taken from the first row after trimming
            ' its edge tabs. For example, "1<tab>2<CR><LF>3<tab>4" gives 2 rows and 2 columns.
            arrDataRow = strData.Split(vbCr)
            iCopyRowsCount = arrDataRow.Length '>>>>> Row counts from clipboard
            If iCopyRowsCount > 0 Then
                iCopyColsCount = arrDataRow(0).Trim(Chr(9)).Split(Chr(9)).Length '>>>>> Column counts from clipboard
                With grdAdsConcExp
                    ' An empty table gets one blank row first, so the paste has a target row.
                    If TableAdsConcExp.Rows.Count = 0 Then
                        Dim tmpRow As DataRow = TableAdsConcExp.NewRow()
                        TableAdsConcExp.Rows.Add(tmpRow)
                        .Rows(0).Activate()
                    End If
                    ' The paste anchor is chosen in order: a selected column (starting at row 0 of
                    ' that column), then selected rows (starting at column 0 of the first selected
                    ' row), then the active cell. The grid row and column counts are the room left
                    ' from the anchor to the end of the grid.
                    If .Selected.Columns.Count > 0 Then '>>>>> Column selection
                        iSelectedColIndex = .Selected.Columns(0).Column.Index '>>>>> Index of selected column
                        iGridRowCount = .Rows.Count '>>>>> Row counts in grid
                        iGridColCount = .DisplayLayout.Bands(0).Columns.Count - iSelectedColIndex '>>>>> Column counts from selected column to end column in grid
                        If iGridRowCount > 0 Then
                            .Rows(0).Cells(iSelectedColIndex).Selected = True
                            If PastePerformance(grdAdsConcExp, TableAdsConcExp, iGridRowCount, iGridColCount, iSelectedColIndex, iCopyRowsCount, iCopyColsCount, arrDataRow) Then 'Perform paste
                                ' CommitRow pushes the pending grid edit into the table before
                                ' UpdateAdsorption reads it.
                                .PerformAction(UltraGridAction.CommitRow)
                                UpdateAdsorption()
                            End If
                        End If
                    ElseIf .Selected.Rows.Count > 0 Then '>>>>> Row selection
                        iSelectedColIndex = 0
                        iGridRowCount = .Rows.Count - .Selected.Rows(0).Index
                        iGridColCount = .DisplayLayout.Bands(0).Columns.Count
                        ' The add-row is only a template with no table data, so a real row is
                        ' appended and selection moves to a grid row counted back from the end.
                        If .Selected.Rows(0).IsAddRow Then
                            Dim tmpRow As DataRow = TableAdsConcExp.NewRow()
                            TableAdsConcExp.Rows.Add(tmpRow)
                            .Rows(.Rows.Count - 2).Selected = True

                        End If
                        If PastePerformance(grdAdsConcExp, TableAdsConcExp, iGridRowCount, iGridColCount, iSelectedColIndex, iCopyRowsCount, iCopyColsCount, arrDataRow) Then 'Perform paste
                            .PerformAction(UltraGridAction.CommitRow)
                            UpdateAdsorption()
                        End If
                    Else
                        If Not .ActiveCell Is Nothing Then '>>>>> Cell Selection
                            iSelectedColIndex = .ActiveCell.Column.Index
                            iGridRowCount = .Rows.Count - .ActiveCell.Row.Index
                            iGridColCount = .DisplayLayout.Bands(0).Columns.Count - iSelectedColIndex
                            If PastePerformance(grdAdsConcExp, TableAdsConcExp, iGridRowCount, iGridColCount, iSelectedColIndex, iCopyRowsCount, iCopyColsCount, arrDataRow) Then 'Perform paste
                                .PerformAction(UltraGridAction.CommitRow)
                                UpdateAdsorption()
                            End If
                        End If
                    End If
                End With
            End If
            Exit Try
        Catch ex As System.Exception
            Dim sMsg As String
            sMsg = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
        Finally
            bPaste = False
        End Try
    End Sub
    ''' <summary>
    ''' Runs two stages and aborts on the first failure. The first stage makes sure there are enough
    ''' columns and collects the value lists of the target columns. The second stage is
    ''' CheckCellValidation, applied to the clipboard rows.
    ''' </summary>
    Private Function PastePerformance(ByVal grd As UltraGrid, ByVal dtBindTable As DataTable, ByVal iGridRowCount As Integer, ByVal iGridColCount As Integer, ByVal iSelectedColIndex As Integer, ByVal iCopyRowsCount As Integer, ByVal iCopyColsCount As Integer, ByVal dataRow() As String) As Boolean
        Dim alValueLists As New ArrayList
        If CheckAndGetCellObject(grd, alValueLists, iGridColCount, iCopyColsCount, iSelectedColIndex) = False Then Return False 'Get cell object from selected cell to end cell
        If Not CheckCellValidation(grd, dtBindTable, alValueLists, iGridRowCount, iCopyRowsCount, iCopyColsCount, dataRow) Then Return False 'Check cell validation
        Return True
    End Function
    Private Function CheckAndGetCellObject(ByVal grd As UltraGrid, ByRef arrValueList As ArrayList, ByVal iGridColCount As Integer, ByVal iCopyColsCount As Integer, ByVal iSelectedColIndex As Integer) As Boolean
        Try
            ' When the room is not larger than the clipboard width, iCopyColsCount - iGridColCount
            ' + 1 columns are added. For example, room for 3 and 4 copied columns adds 2, which
            ' leaves one spare column at the end. isInitialising is raised around each add because
            ' it is the flag this control's handlers check to skip their work.
            If iGridColCount <= iCopyColsCount Then
                For iCol As Integer = 0 To iCopyColsCount - iGridColCount 'Create how many columns when columns are not enough for paste action
                    isInitialising = True
                    AddAdsConcExpCol()
                    isInitialising = False
                Next
            End If
            With grd
                For Each COL As UltraGridColumn In .DisplayLayout.Bands(0).Columns
                    ' Only visible, editable columns from the anchor onward contribute, so the
                    ' list can be shorter than the number of grid columns.
                    If COL.Index >= iSelectedColIndex AndAlso COL.Hidden = False Then
                        If COL.CellActivation = Activation.AllowEdit Then arrValueList.Add(.DisplayLayout.Bands(0).Columns(COL.Index).ValueList) 'Get cell object from selected cell to end cell
                    End If
                Next
            End With
            Return True
        Catch ex As System.Exception
            ' After the message the function reaches its end without a Return, so it yields the
            ' default False and the paste is abandoned.
            Dim sMsg As String
            sMsg = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Fills the equilibrium section from the current reaction. And binds tighter than Or here, so
    ''' the section is shown for a reversible reaction with Automatic reverse parameters, or for any
    ''' reaction of class Equil.
    ''' </summary>
    Private Sub InitialiseEquilibrium()
        Dim R As KINPROCLib.Rxn
        R = KinProc.RxnCfg(iRxn)
        Dim StrContRxnParam As String
        StrContRxnParam = "RxnParam(""" & R.Name & """)"

        If R.Reversible And R.RevParamCalc = "Automatic" Or R.Class = "Equil" Then
            Utils.EnableSection(pnlSectionEquil, pnlEquilibriumTitle, pnlEquilLine, True)
            UpdateOptKeq(R.KeqMethod)

            ' Each AddMissingVar runs before the matching Var lookup, so the coefficient can be
            ' read into its text box.
            AddMissingVar("KEqCoef(1,1)", R.NDRxn)
            txtAeq.Text = R.NDRxn.Var("KeqCoef(1,1)").Value
            AddMissingVar("KEqCoef(1,2)", R.NDRxn)
            txtBeq.Text = R.NDRxn.Var("KeqCoef(1,2)").Value
            AddMissingVar("KEqCoef(1,3)", R.NDRxn)
            txtCeq.Text = R.NDRxn.Var("KeqCoef(1,3)").Value
            AddMissingVar("KEqCoef(1,4)", R.NDRxn)
            txtDeq.Text = R.NDRxn.Var("KeqCoef(1,4)").Value

            AddMissingVar("DTEq(1)", R.NDRxn)
            txtTAppr.Text = R.NDRxn.Var("DTEq(1)").Value
            ' Utils.ControlContext is switched to this control's context while the unit combo is
            ' filled, then set back to ARMControlContext. The unit that ends up in the combo is
            ' then written back to DTEq(1).
            Utils.ControlContext = ControlContext
            Utils.InitialiseUnitsCombo(cboTAppr, StrContRxnParam)
            Utils.ControlContext = ARMControlContext
            R.NDRxn.Var("DTEq(1)").Unit = cboTAppr.Text
        Else
            Utils.EnableSection(pnlSectionEquil, pnlEquilibriumTitle, pnlEquilLine, False)
        End If

    End Sub
#Region "Equilibrium"
    ''' <summary>
    ''' Handles the Correlation choice only outside initialisation and only when the button becomes
    ''' checked. Unchecking the other button raises its own handler, which does nothing because that
    ''' button is not checked.
    ''' </summary>
    Private Sub optKeqCorr_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optKeqCorr.CheckedChanged
        Dim R As KINPROCLib.Rxn
        If Not isInitialising Then
            Try
                If eventSender.Checked Then
                    optKeqCorr.Checked = True
                    OptKeqRig.Checked = False
                    ' The Correlation choice un-grays the four coefficient boxes.
                    Utilities.GrayOut(txtAeq, False)
                    Utilities.GrayOut(txtBeq, False)
                    Utilities.GrayOut(txtCeq, False)
                    Utilities.GrayOut(txtDeq, False)
                    R = KinProc.RxnCfg(iRxn)
                    R.KeqMethod = "Correlation"

                    ' The method is stored both on the reaction object and in
                    ' ControlContext.RxnParam. Reinit is set only if it is not already set, and
                    ' bReactionModelChanged marks the model as edited.
                    ControlContext.RxnParam(R.Name).KeqMethod.value = "Correlation"
                    If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True
                    bReactionModelChanged = True

                End If
            Catch ex As System.Runtime.InteropServices.COMException
                Dim sMsg As String
                sMsg = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("COM exception: " & vbCrLf & sMsg)
            Catch ex As System.Exception
                Dim sMsg As String
                sMsg = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Mirrors optKeqCorr_CheckedChanged for the Rigorous choice: it grays out the four coefficient
    ''' boxes and stores "Rigorous" in the same two places, with the same Reinit and change flags.
    ''' </summary>
    Private Sub OptKeqRig_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptKeqRig.CheckedChanged
        If Not isInitialising Then
            Dim R As KINPROCLib.Rxn
            Try
                If eventSender.Checked Then
                    optKeqCorr.Checked = False
                    OptKeqRig.Checked = True
                    Utilities.GrayOut(txtAeq, True)
                    Utilities.GrayOut(txtBeq, True)
                    Utilities.GrayOut(txtCeq, True)
                    Utilities.GrayOut(txtDeq, True)
                    R = KinProc.RxnCfg(iRxn)
                    R.KeqMethod = "Rigorous"
                    ControlContext.RxnParam(R.Name).KeqMethod.value = "Rigorous"
                    If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True
                    bReactionModelChanged = True

                End If
            Catch ex As System.Runtime.InteropServices.COMException
                Dim sMsg As String
                sMsg = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("COM exception: " & vbCrLf & sMsg)
            Catch ex As System.Exception
                Dim sMsg As String
                sMsg = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
            End Try
        End If
    End Sub

#End Region


End Class
