' Handles a reaction-model editor's summary grids and page validation. Activity names in a grid
' row are written into both the kinetics configuration and the control context. Copy and paste
' context-menu items are enabled or disabled from each grid's selection state, and clipboard text
' is pasted only when it fits below and to the right of the active cell. Validate runs the
' configuration, kinetics and heat-of-reaction page checks in order; each check sets
' error-provider text and raises PageValidChanged only when a page's validity flips.
' UpdateACMRxnClass pushes reaction classes into the control context while flowsheet incremental
' updates are suspended.
Imports System.IO
Imports System.Math
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class ctlReactionModel
    Inherits ATNodeControl

#Region "Reaction Kinetics Summary Tab"
    ''' <summary>
    ''' Skips column index 0 and reads every later column as one activity name. A cell that is
    ''' DBNull or only spaces is skipped, and other cells are trimmed. Each kept name goes into two
    ''' collections: the StrColl for the kinetics configuration and the string set for the control
    ''' context. The shared RxnName field is overwritten with the row's reaction name.
    ''' </summary>
    Private Sub SaveRxnActEditNet(ByVal theRow As DataRow)
        Dim i, NAct As Int16, theStrColl As KINPROCLib.StrColl, theStr As String
        Dim theStrSet As Object
        theStrSet = BSTop.ControlContext.newstringset
        RxnName = CStr(theRow.Item("Reaction"))
        ' Worked example: a table with four columns gives NAct = 3, so indexes 1 to 3 are read.
        NAct = CType(TableRxnAct.Columns.Count - 1, Int16)
        theStrColl = New KINPROCLib.StrColl
        For i = 1 To NAct
            If Not TypeOf theRow.Item(i) Is DBNull Then
                If theRow.Item(i).Trim(" ") <> "" Then
                    theStr = theRow.Item(i).Trim(" ")
                    theStrColl.Add(theStr)
                    theStrSet.AddValues(theStr)
                End If
            End If
        Next i

        ' Both targets are replaced, not merged. A row whose activity cells are all blank stores
        ' empty collections in both.
        KinProc.RxnCfg.Item(RxnName).ActivityList = theStrColl
        BSTop.ControlContext.ActiveAct(RxnName).value = CType(theStrSet, Object)
        ' Reinit is only ever raised here, never cleared. bReactionModelChanged marks the model as
        ' edited.
        If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True
        bReactionModelChanged = True
    End Sub
    ''' <summary>
    ''' Selects the active cell by locating it again through its row index and column. Nothing
    ''' happens when no cell is active.
    ''' </summary>
    Private Sub ClickEnterToSelected(ByVal grid As UltraGrid)
        Dim cell As UltraGridCell = grid.ActiveCell
        If cell IsNot Nothing Then
            grid.Rows(cell.Row.Index).Cells(cell.Column).Selected = True
        End If
    End Sub
    ''' <summary>
    ''' Also runs on AfterEnterEditMode. Starting state: copy-with-headers off, copy and paste on.
    ''' When whole columns or rows are selected, only paste is turned off. For a single active cell,
    ''' a non-Edit style (such as a list cell) turns off copy and paste, and a cell that cannot
    ''' enter edit mode turns off paste.
    ''' </summary>
    Private Sub grdKinCfg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdKinCfg.Click, grdKinCfg.AfterEnterEditMode
        Dim grid As UltraGrid = CType(sender, UltraGrid)
        CopyWithHeadersTSMI.Enabled = False
        CopyTSMI.Enabled = True
        PasteTSMI.Enabled = True
        Try
            If grid.Selected.Columns.Count > 0 Then
                PasteTSMI.Enabled = False
            ElseIf grid.Selected.Rows.Count > 0 Then
                PasteTSMI.Enabled = False
            Else
                If grid.ActiveCell IsNot Nothing Then
                    If Not grid.ActiveCell.StyleResolved = ColumnStyle.Edit Then
                        CopyTSMI.Enabled = False
                        PasteTSMI.Enabled = False
                    End If

                    If grid.ActiveCell.CanEnterEditMode = False Then
                        PasteTSMI.Enabled = False
                    End If
                End If
            End If
        Catch ex As Exception
            Dim errorMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errorMsg)
        End Try
    End Sub

    ''' <summary>
    ''' All three items are turned off while a cell's drop-down list is open, so clipboard actions
    ''' cannot act on the list cell.
    ''' </summary>
    Private Sub grdKinCfg_BeforeCellListDropDown(sender As Object, e As CancelableCellEventArgs) Handles grdKinCfg.BeforeCellListDropDown
        CopyWithHeadersTSMI.Enabled = False
        CopyTSMI.Enabled = False
        PasteTSMI.Enabled = False
    End Sub
    ''' <summary>
    ''' The column chooser itself is cancelled; the grid is handed to SelectEntireGrid instead.
    ''' Copy-with-headers and copy are enabled, and paste is not, because the grid is now a
    ''' whole-grid selection.
    ''' </summary>
    Private Sub grdKinCfg_BeforeColumnChooserDisplayed(sender As Object, e As BeforeColumnChooserDisplayedEventArgs) Handles grdKinCfg.BeforeColumnChooserDisplayed
        e.Cancel = True
        CopyWithHeadersTSMI.Enabled = True
        CopyTSMI.Enabled = True
        PasteTSMI.Enabled = False
        SelectEntireGrid(CType(sender, UltraGrid))
    End Sub
    Private Sub CopyWithHeadersReactionsTSMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyWithHeadersTSMI.Click
        CopyEntireGrid(Me.grdKinCfg)
    End Sub
    Private Sub CopyReactionsTSMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyTSMI.Click
        CopyGrid(Me.grdKinCfg)
    End Sub
    Private Sub PasteReactionsTSMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasteTSMI.Click
        PasteGrid(Me.grdKinCfg)
    End Sub
    ''' <summary>
    ''' This grid has no paste item, so only the two copy items are managed.
    ''' </summary>
    Private Sub grdDrivingForceSummary_Click(sender As Object, e As EventArgs) Handles grdDrivingForceSummary.Click, grdDrivingForceSummary.BeforeCellActivate
        TSMICopywithheaderDrivingForce.Enabled = False
        TSMICopyDrivingForce.Enabled = True
    End Sub
    Private Sub grdDrivingForceSummary_BeforeCellListDropDown(sender As Object, e As CancelableCellEventArgs) Handles grdDrivingForceSummary.BeforeCellListDropDown
        TSMICopywithheaderDrivingForce.Enabled = False
        TSMICopyDrivingForce.Enabled = False
    End Sub
    ''' <summary>
    ''' TSMICopyDrivingForce is left in whatever state the last click or drop-down set.
    ''' </summary>
    Private Sub grdDrivingForceSummary_BeforeColumnChooserDisplayed(sender As Object, e As BeforeColumnChooserDisplayedEventArgs) Handles grdDrivingForceSummary.BeforeColumnChooserDisplayed
        e.Cancel = True
        TSMICopywithheaderDrivingForce.Enabled = True
        SelectEntireGrid(CType(sender, UltraGrid))
    End Sub
    Private Sub TSMICopywithheaderDrivingForce_Click(sender As Object, e As EventArgs) Handles TSMICopywithheaderDrivingForce.Click
        CopyEntireGrid(Me.grdDrivingForceSummary)
    End Sub
    Private Sub TSMICopyDrivingForce_Click(sender As Object, e As EventArgs) Handles TSMICopyDrivingForce.Click
        CopyGrid(Me.grdDrivingForceSummary)
    End Sub

    ''' <summary>
    ''' Same menu rules as grdKinCfg_Click, applied to the parameter grid's three items.
    ''' </summary>
    Private Sub grdKineticSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdKineticSummary.Click, grdKineticSummary.AfterEnterEditMode
        Dim grid As UltraGrid = CType(sender, UltraGrid)
        TSMICopywithheadersParameters.Enabled = False
        TSMICopyParameters.Enabled = True
        TSMIPasteParameters.Enabled = True
        Try
            If grid.Selected.Columns.Count > 0 Then
                TSMIPasteParameters.Enabled = False
            ElseIf grid.Selected.Rows.Count > 0 Then
                TSMIPasteParameters.Enabled = False
            Else
                If grid.ActiveCell IsNot Nothing Then
                    If Not grid.ActiveCell.StyleResolved = ColumnStyle.Edit Then
                        TSMICopyParameters.Enabled = False
                        TSMIPasteParameters.Enabled = False
                    End If
                    If grid.ActiveCell.CanEnterEditMode = False Then
                        TSMIPasteParameters.Enabled = False
                    End If
                End If
            End If
        Catch ex As Exception
            Dim errorMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errorMsg)
        End Try
    End Sub
    Private Sub grdKineticSummary_BeforeCellListDropDown(sender As Object, e As CancelableCellEventArgs) Handles grdKineticSummary.BeforeCellListDropDown
        TSMICopywithheadersParameters.Enabled = False
        TSMICopyParameters.Enabled = False
        TSMIPasteParameters.Enabled = False
    End Sub
    Private Sub grdKineticSummary_BeforeColumnChooserDisplayed(sender As Object, e As BeforeColumnChooserDisplayedEventArgs) Handles grdKineticSummary.BeforeColumnChooserDisplayed
        e.Cancel = True
        TSMICopywithheadersParameters.Enabled = True
        ' Unlike the driving-force grid, copy is not re-enabled here, so it keeps its previous
        ' state.
        TSMIPasteParameters.Enabled = False
        SelectEntireGrid(CType(sender, UltraGrid))
    End Sub
    Private Sub TSMICopywithheadersParameters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMICopywithheadersParameters.Click
        CopyEntireGrid(Me.grdKineticSummary)
    End Sub
    Private Sub TSMICopyParameters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMICopyParameters.Click
        CopyGrid(Me.grdKineticSummary)
    End Sub
    Private Sub TSMIPasteParameters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMIPasteParameters.Click
        PasteGrid(Me.grdKineticSummary)
    End Sub
    ''' <summary>
    ''' Gives the column's position among the headers currently visible in the active column scroll
    ''' region, not its band index. Hidden or scrolled-out columns are not counted. Worked example:
    ''' visible keys A, B, C and strKey "C" give 2. When the key is not found, theColIndex keeps the
    ''' value the caller passed in.
    ''' </summary>
    Private Sub GetVisibleColIndex(ByVal grd As UltraGrid, ByRef theColIndex As Integer, ByVal strKey As String)
        Dim j As Integer
        For j = 0 To grd.ActiveColScrollRegion.VisibleHeaders.Count - 1
            If grd.ActiveColScrollRegion.VisibleHeaders(j).Header.Column.Key = strKey Then
                theColIndex = j
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shared by all three grids and acts only on paste errors. When the failing cell is read-only
    ''' or is not Edit style, the paste is told to continue past it. The event is cancelled for
    ''' every paste error, whichever cell failed; other error types pass through untouched.
    ''' </summary>
    Private Sub grd_Error(sender As Object, e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles grdKinCfg.Error, grdKineticSummary.Error, grdDrivingForceSummary.Error
        If e.ErrorType = ErrorType.MultiCellOperation AndAlso e.MultiCellOperationErrorInfo.Operation = MultiCellOperation.Paste Then
            If (e.MultiCellOperationErrorInfo.ErrorCell IsNot Nothing AndAlso e.MultiCellOperationErrorInfo.ErrorCell.CanEnterEditMode = False) Then
                e.MultiCellOperationErrorInfo.Action = MultiCellOperationErrorInfo.ErrorAction.Continue
            End If
            If (e.MultiCellOperationErrorInfo.ErrorCell IsNot Nothing AndAlso Not e.MultiCellOperationErrorInfo.ErrorCell.StyleResolved = ColumnStyle.Edit) Then
                e.MultiCellOperationErrorInfo.Action = MultiCellOperationErrorInfo.ErrorAction.Continue
            End If
            e.Cancel = True
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Pastes only when an active cell exists. The clipboard text must fit inside the region from
    ''' that cell to the last visible column and the last row; otherwise a message is shown and
    ''' nothing is pasted.
    ''' </summary>
    Private Sub PasteGrid(ByVal grd As UltraGrid)
        Dim rowContents As String = String.Empty
        Dim startColIndex As Integer = 0, endColIndex As Integer = 0, startRowIndex As Integer = 0, endRowIndex As Integer = 0

        ' GetText returns an empty string rather than Nothing when no text is present. That empty
        ' string still splits into one row with one column.
        Dim clipboardContents As String = Clipboard.GetText(TextDataFormat.Text)
        Try
            ' Only one trailing terminator is removed. Text ending in CrLf fails the first test
            ' because it ends in Lf, and it is then trimmed by the second test.
            If clipboardContents.EndsWith(ControlChars.Cr) Then
                clipboardContents = clipboardContents.Substring(0, clipboardContents.LastIndexOf(ControlChars.Cr))
            End If
            If clipboardContents.EndsWith(ControlChars.CrLf) Then
                clipboardContents = clipboardContents.Substring(0, clipboardContents.LastIndexOf(ControlChars.CrLf))
            End If

            ' Rows are split on Cr alone, so every row after the first keeps a leading Lf. Only
            ' the row and column counts are used here, and only the first row's column count is
            ' checked.
            Dim clipboardRows() As String = clipboardContents.Split(ControlChars.Cr)
            Dim columns() As String = clipboardRows(0).Split(ControlChars.Tab)
            endColIndex = grd.ActiveColScrollRegion.VisibleHeaders.Count
            endRowIndex = grd.Rows.Count
            If grd.ActiveCell IsNot Nothing Then
                GetVisibleColIndex(grd, startColIndex, grd.ActiveCell.Column.Key)
                startRowIndex = grd.ActiveCell.Row.Index
                ' Worked example: five visible columns with the active cell in visible column 3
                ' leave Abs(3-5) = 2 columns, so a three-column paste is refused. Likewise 10 rows
                ' with the active row at index 7 leave room for 3 pasted rows.
                If columns.Length > Math.Abs(startColIndex - endColIndex) Then
                    Utils.ABMMsgBox("The matching format is incorrect")
                ElseIf clipboardRows.Length > Math.Abs(startRowIndex - endRowIndex) Then
                    Utils.ABMMsgBox("The matching format is incorrect")
                Else
                    ' The grid's paste action reads the clipboard itself, so it sees the text as
                    ' it was before the trim above. The trimmed text is only written back
                    ' afterwards.
                    grd.PerformAction(UltraGridAction.Paste)
                End If
            End If
        Catch ex As Exception
            Dim errorMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errorMsg)
        End Try
        Try
            ' Clipboard.SetText rejects an empty string, hence the length guard. If writing fails,
            ' the clipboard is cleared.
            If clipboardContents.Length > 0 Then
                Clipboard.SetText(clipboardContents, TextDataFormat.Text)
            End If
        Catch ex As Exception
            Clipboard.Clear()
        End Try


    End Sub


#End Region

    ''' <summary>
    ''' The tab's validation handler is called directly, so the pages are rechecked even when no
    ''' Validated event has fired. Valid is read after MyBase.Validate, and that value is both
    ''' stored in ReactionsValid and returned.
    ''' </summary>
    Public Overrides Function Validate() As Boolean
        Dim e As EventArgs = New EventArgs
        tabReactionModel_Validated(TabReactionModel, e)
        MyBase.Validate()
        ControlContext.ReactionsValid.value = Valid
        Return Valid
    End Function
    ''' <summary>
    ''' ErrorMsg starts empty for each pass and is handed to BSTop.ShowHelp after all three pages
    ''' have run. Keep that order if pages are added.
    ''' </summary>
    Private Sub tabReactionModel_Validated(sender As Object, e As EventArgs) Handles TabReactionModel.Validated

        ErrorMsg = ""
        tpgConfiguration_Validated(tpgConfiguration, e)
        tpgKinetics_Validated(tpgKinetics, e)
        tpgHeatOfReaction_Validated(tpgHeatOfReaction, e)
        BSTop.ShowHelp(ErrorMsg)
    End Sub
    ''' <summary>
    ''' Makes three passes over the 1-based RxnCfg collection. First, every reaction that is neither
    ''' Custom nor Equil must yield at least one "Exponent" parameter from its NDRxn variables.
    ''' Second, the custom reaction at index iRxn must have a complete variable table. Third, every
    ''' custom reaction's rate expression must be validated. Only messages for the reaction at iRxn
    ''' reach the error providers.
    ''' </summary>
    Private Sub tpgKinetics_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles tpgKinetics.Validated
        Dim v, VC As KINPROCLib.VarColl
        Dim i As Integer
        Dim OldPageValid As Boolean, NewPageValid As Boolean
        Dim Rxn As KINPROCLib.Rxn
        Dim RxnClass As String
        Dim theCR As CustomReaction
        NewPageValid = True
        Dim errMsg As String = ""
        OldPageValid = Utils.PageValidP(CType(sender, TabPage))

        ' Rates must be specified
        ' All reactions must have a driving force specified
        ErrProvider.SetError(pnlDrivingForceTitle, "")
        ' The panel error is cleared before the loop, so it stays empty unless the reaction at
        ' iRxn fails.
        For i = 1 To KinProc.RxnCfg.Count
            errMsg = ""
            Rxn = KinProc.RxnCfg.Item(i)
            With Rxn
                If .Class <> "Custom" And .Class <> "Equil" Then
                    ' Get root rate
                    v = .NDRxn.Var
                    VC = New KINPROCLib.VarColl
                    ' An empty VC means no root rate exists for this reaction.
                    IKinProcUtil.ExtractParamSet(v, "Exponent", VC)
                    ' Test for a root rate
                    If VC.Count = 0 Then
                        ' errMsg is reset for each reaction, so each message covers one
                        ' reaction only.
                        errMsg = errMsg + .Name + " : Driving force must be specified"
                        AppendMsg(errMsg)
                        NewPageValid = False
                    End If
                    VC = Nothing
                    ' For the active reaction, the panel gets that reaction's message. That
                    ' message is empty when it passed, which clears the panel.
                    If i = iRxn Then
                        ErrProvider.SetError(pnlDrivingForceTitle, errMsg)
                    End If

                End If
            End With
        Next i

        ' Custom reactions must have defined variables
        For i = 1 To KinProc.RxnCfg.Count
            errMsg = ""
            Rxn = KinProc.RxnCfg.Item(i)
            With Rxn
                ' Potential custom reaction
                If .Class = "Custom" Then
                    ' Active reaction
                    If i = iRxn Then
                        ' Is there a row for each variable defined?
                        If TableDefineVariables.Rows.Count > 0 Then
                            ' Check for sets of conditions
                            For Each row As DataRow In TableDefineVariables.Rows
                                ' Each row is checked on its own, so repeated failures repeat the
                                ' message. Worked example: two Concentration rows without a
                                ' Component give that sentence twice, joined by CrLf. Types
                                ' outside the four listed cases are not checked.
                                RxnClass = CStr(row.Item("Type").ToString)
                                Select Case RxnClass
                                    Case "Concentration"
                                        If Not (TypeOf (row.Item("Component")) Is DBNull OrElse String.IsNullOrEmpty(CStr(row.Item("Component")))) Then
                                            ' Component set -- check next condition
                                        Else
                                            errMsg = IIf(errMsg <> "", errMsg + vbCrLf + "Component must be specified when Type is Concentration.", "Component must be specified when Type is Concentration.")

                                        End If
                                    Case "Reaction Parameter"
                                        If (TypeOf (row.Item("Value")) Is DBNull OrElse String.IsNullOrEmpty(CStr(row.Item("Value")))) Then
                                            errMsg = IIf(errMsg <> "", errMsg + vbCrLf + "Value must be specified when Type is Reaction Parameter.", "Value must be specified when Type is Reaction Parameter.")
                                        End If
                                    Case "Pressure"
                                        ' No entry needed for Pressure type

                                    Case "Temperature"
                                        ' No checks for Temperature
                                End Select
                            Next row
                        Else
                            ' An empty variable table is itself an error for a custom reaction.
                            errMsg = IIf(errMsg <> "", errMsg + vbCrLf + "At least one variable must be defined for a custom reaction.", "At least one variable must be defined for a custom reaction.")

                        End If
                        ' Variable-table errors are shown only on grpDefineVariables; unlike the
                        ' other two passes, they are not passed to AppendMsg.
                        If errMsg <> "" Then
                            NewPageValid = False
                            ErrProvider.SetError(Me.grpDefineVariables, errMsg)
                        Else
                            ErrProvider.SetError(grpDefineVariables, errMsg)
                        End If
                    End If
                End If
            End With
        Next
        ' Every custom reaction must have a defined rate expression
        For i = 1 To KinProc.RxnCfg.Count
            errMsg = ""
            Rxn = KinProc.RxnCfg.Item(i)
            With Rxn
                ' Potential custom reaction
                If .Class = "Custom" Then
                    ' The custom-reaction objects are looked up by reaction name. Both "Invalid"
                    ' and "Not validated" make the page invalid.
                    theCR = CType(m_CRs(Rxn.Name), CustomReaction)
                    If theCR.RateExpressionStatus = "Invalid" Then
                        errMsg = "Invalid rate expression"
                        AppendMsg(errMsg)
                        NewPageValid = False
                    ElseIf theCR.RateExpressionStatus = "Not validated" Then
                        errMsg = "Rate expression not validated"
                        AppendMsg(errMsg)
                        NewPageValid = False
                    End If
                    ' For the active reaction, grpDefineEquations shows the status message or is
                    ' cleared.
                    If i = iRxn Then
                        If errMsg <> "" Then
                            ErrProvider.SetError(grpDefineEquations, errMsg)
                        Else
                            ErrProvider.SetError(grpDefineEquations, "")
                        End If
                    End If
                End If
            End With
        Next
        ' Comparing with the validity read at entry means listeners hear only about changes, not
        ' every check.
        If OldPageValid <> NewPageValid Then
            RaiseEvent PageValidChanged(CType(sender, TabPage), NewPageValid)
        End If

    End Sub
    Private Sub tpgHeatOfReaction_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles tpgHeatOfReaction.Validated

    End Sub

    ''' <summary>
    ''' Requires at least one reaction, at least one reaction with Status "On", and reactants and
    ''' products on every reaction. All messages go only to grpReactions.
    ''' </summary>
    Private Sub tpgConfiguration_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles tpgConfiguration.Validated
        Dim NewPageValid As Boolean, OldPageValid As Boolean
        Dim errMsg As String = ""
        Dim NActive As Integer, i As Integer
        Dim Rxn As KINPROCLib.Rxn
        NewPageValid = True
        OldPageValid = Utils.PageValidP(CType(sender, TabPage))
        With KinProc
            ' At least one reaction must be specified
            ' All reactions must have reactants and products singly specified
            If .RxnCfg.Count = 0 Then
                ' This message can only be set while the count is zero. The active-reaction
                ' message below needs a count above zero, so it never has to be appended to this
                ' one.
                errMsg = "At least one reaction must be specified"
                NewPageValid = False
            End If
            ErrProvider.SetError(Me.grpReactions, errMsg)
            NActive = 0
            For i = 1 To .RxnCfg.Count
                If .RxnCfg.Item(i).Status = "On" Then
                    NActive = NActive + 1
                End If
            Next i
            If NActive = 0 And .RxnCfg.Count > 0 Then
                errMsg = "At least one reaction must be active" + vbCrLf
                NewPageValid = False
            End If
            For i = 1 To .RxnCfg.Count
                Rxn = .RxnCfg.Item(i)
                With Rxn
                    If .Reactants.Count = 0 Or .Products.Count = 0 Then
                        ' Worked example: two reactions, both Off, where R2 has no products. The
                        ' result is "At least one reaction must be active", then "R2 : Reactants
                        ' and products must be specified", each followed by CrLf.
                        errMsg = errMsg + .Name + " : Reactants and products must be specified" + vbCrLf
                        NewPageValid = False
                    End If
                End With
            Next
            ' The later SetError call overwrites the earlier one with the full accumulated text.
            ErrProvider.SetError(Me.grpReactions, errMsg)

        End With
        If OldPageValid <> NewPageValid Then
            RaiseEvent PageValidChanged(CType(sender, TabPage), NewPageValid)
        End If

    End Sub
    ''' <summary>
    ''' For every reaction, slot 1 of RxnCls holds the IndexInTheSet result for its class within
    ''' KinProc.ActiveCls, and slot 2 holds 1. NCls and the 1-based ActiveCls entries mirror that
    ''' set. Only RxnName gets its RxnClass parameter set to RxnClass.
    ''' </summary>
    Private Sub UpdateACMRxnClass(ByVal RxnName As String, ByVal RxnClass As String)
        Dim i As Integer
        Dim RxnClsSet As KINPROCLib.StrColl
        RxnClsSet = KinProc.ActiveCls

        ' All context writes, the library script call and the custom-reaction update happen
        ' between DisableIncrementalUpdate and EnableIncrementalUpdate. New writes belong inside
        ' that bracket.
        ControlContext.Application.Simulation.Flowsheet.DisableIncrementalUpdate()
        For i = 1 To KinProc.RxnCfg.Count
            ControlContext.RxnCls(KinProc.RxnCfg.Item(i).Name, 1).value = IndexInTheSet(CStr(KinProc.RxnCfg.Item(i).Class), RxnClsSet)
            ControlContext.RxnCls(KinProc.RxnCfg.Item(i).Name, 2).value = 1
        Next i
        ControlContext.NCls.value = RxnClsSet.Count
        For i = 1 To RxnClsSet.Count
            ControlContext.ActiveCls(i).value = RxnClsSet.Item(i)
        Next i
        ControlContext.RxnParam(RxnName).RxnClass.value = RxnClass
        'Reaction model exists if selected


        If BSTop.ControlContext.ReactionModel.value = ReactionModelName Then
            ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript("BatchSep", "DeleteRxnModelReference")
        End If

        ' The custom-reaction update runs only when m_CR is set.
        If Not m_CR Is Nothing Then
            m_CR.UpdateACMCustomReaction()
        End If
        ControlContext.Application.Simulation.Flowsheet.EnableIncrementalUpdate()
    End Sub
End Class
