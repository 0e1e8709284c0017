' Commits numeric entries typed into tagged text boxes to the selected reaction, drives the copy
' and paste menu items of the forward and reverse order grids, and fills the adsorption section
' for LHHW-class reactions. A text box entry goes from txt_KeyPress to CheckBounds. CheckBounds
' resolves the matching parameter in ControlContext and throws a too-low or too-high exception,
' which txt_KeyPress catches to put the previous value back. Every reaction lookup in these
' methods goes through KinProc.RxnCfg(iRxn). The shared isInitialising flag is raised around
' programmatic changes so that TableAdsConcExp_RowChanged skips them. Accepted edits set
' bReactionModelChanged and the BSTop reinit flag.
Partial Friend Class ctlReactionModel
    Inherits ATNodeControl

#Region "Textbox keypress"
    ''' <summary>
    ''' Only the Return key commits a value; other keys are left unhandled. The box's Tag names the
    ''' variable, and a tag containing a dot gets the reaction class and "(1)" in front of it. For
    ''' example, class "LHHW" with tag ".Ads_Power" gives "LHHW(1).Ads_Power", the same form
    ''' InitialiseAdsorption reads.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim theTextBox As TextBox = sender
        Dim val As Double
        Dim unit As String
        Dim currentvar As String

        Try
            If CStr(e.KeyChar) = ChrW(Keys.Return) Then

                If theTextBox.Tag.contains(".") Then
                    currentvar = KinProc.RxnCfg(iRxn).Class & "(1)" & theTextBox.Tag
                Else
                    currentvar = theTextBox.Tag
                End If

                ' The old value is read before the bounds check so that every catch block below
                ' can write it back into the box. If an exception is raised before this line, val
                ' is still 0.
                val = KinProc.RxnCfg(iRxn).NDRxn.Var(currentvar).Value
                unit = KinProc.RxnCfg(iRxn).NDRxn.Var(currentvar).Unit

                ' An out-of-range value throws here, so the assignments below run only for values
                ' inside the bounds. A bound equal to the value passes. Text that is not a number
                ' fails in CDbl, either inside CheckBounds or on the next line, and arrives at the
                ' InvalidCastException handler.
                CheckBounds(sender)
                KinProc.RxnCfg(iRxn).NDRxn.Var(currentvar).Value = CDbl(theTextBox.Text)

                RxnName = KinProc.RxnCfg(iRxn).Name
                Try
                    ' The typed value is mirrored into the ControlContext parameter in its
                    ' "CurrentUnits" form. If that indexed write throws, the value is set without
                    ' a unit argument instead.
                    ControlContext.RxnParam(RxnName).Resolve(currentvar).value("CurrentUnits") = CDbl(theTextBox.Text)
                Catch ex As Exception
                    ControlContext.RxnParam(RxnName).Resolve(currentvar).value = CDbl(theTextBox.Text)
                End Try

                ' Marks the Return key as consumed so the text box does no further processing of
                ' it.
                e.Handled = True

                'set reinit to true for underlying data to be reflected back to Batchsep...
                If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True

                bReactionModelChanged = True
                ' Selecting the text means the next keystrokes replace the committed value.
                theTextBox.SelectAll()

            End If

        Catch boundsex As BatchSepTooLowValueException
            ' isInitialising is raised while the text is restored so that handlers checking it
            ' ignore the programmatic change. bNotLostFocus is cleared again here after
            ' CheckBounds set it before throwing.
            isInitialising = True

            theTextBox.Text = val
            theTextBox.Focus()
            bNotLostFocus = False

            isInitialising = False
        Catch boundsex As BatchSepTooHighValueException
            ' Handled in the same way as the too-low case.
            isInitialising = True

            theTextBox.Text = val
            theTextBox.Focus()
            bNotLostFocus = False

            isInitialising = False
        Catch ex As InvalidCastException
            isInitialising = True

            ' The message shows the rejected text before the old value replaces it.
            Utils.ABMMsgBox("Value " + theTextBox.Text + " is not a number")
            theTextBox.Text = val
            theTextBox.Focus()
            theTextBox.SelectAll()
            bNotLostFocus = False

            isInitialising = False
        Catch ex As System.Runtime.InteropServices.COMException
            isInitialising = True

            ' The COM and general handlers show the exception's message, source and stack trace,
            ' restore the old value and leave bNotLostFocus as it was.
            Dim excptMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & excptMsg)
            theTextBox.Text = val
            theTextBox.Focus()
            theTextBox.SelectAll()

            isInitialising = False
        Catch ex As Exception
            isInitialising = True

            Dim excptMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & excptMsg)
            theTextBox.Text = val
            theTextBox.Focus()
            theTextBox.SelectAll()

            isInitialising = False
        End Try
    End Sub

    ''' <summary>
    ''' Builds a ControlContext path such as RxnParam("R1").LHHW(1).Ads_Power from the reaction name
    ''' and the box's Tag, using the same tag rule as txt_KeyPress. If Resolve throws, the result is
    ''' 1 (True). If Resolve returns Nothing, the function ends with its default False. With bounds
    ''' 0 to 10 and typed text "12", it throws BatchSepTooHighValueException with "It must be
    ''' between 0 and 10".
    ''' </summary>
    Public Function CheckBounds(ByVal theTextBox As TextBox) As Boolean
        Dim theObject As KINPROCLib.Rxn
        Dim currentvar As String
        Dim ParamName As String = String.Empty
        Dim varValue As Double
        Dim varStr As String
        Dim var As Object = Nothing

        theObject = KinProc.RxnCfg(iRxn)
        ParamName = "RxnParam(""" & theObject.Name & """)"

        If theTextBox.Tag.contains(".") Then
            currentvar = KinProc.RxnCfg(iRxn).Class & "(1)" & theTextBox.Tag
        Else
            currentvar = theTextBox.Tag
        End If

        Try
            var = Nothing
            var = ControlContext.Resolve(ParamName & "." & currentvar)
        Catch
            Return 1
        End Try

        If Not var Is Nothing Then
            ' The parameter is held as Object, so lower, upper, value and Description are
            ' late-bound calls, and the bounds are read in "CurrentUnits".
            Dim varlow As Double = var.lower("CurrentUnits")
            Dim varhigh As Double = var.upper("CurrentUnits")
            Dim currentvalue As Double = var.value("CurrentUnits")

            varValue = CDbl(theTextBox.Text)

            If varValue < varlow Then
                varStr = var.Description
                ' bNotLostFocus is set before each throw and cleared only when the value passes.
                bNotLostFocus = True
                Throw New BatchSepTooLowValueException("Value for " & varStr & " is out of range." & vbCrLf & "It must be between " & varlow & " and " & varhigh)
            ElseIf varValue > varhigh Then
                varStr = var.Description
                bNotLostFocus = True
                Throw New BatchSepTooHighValueException("Value for " & varStr & " is out of range." & vbCrLf & "It must be between " & varlow & " and " & varhigh)
            End If

            CheckBounds = 1
            bNotLostFocus = False
        End If
    End Function

    ''' <summary>
    ''' Differs from the TextBox overload in which values it uses. The bounds are read in the units
    ''' named by the combo's selected item. The value tested is the one already stored in
    ''' "CurrentUnits", not any newly entered text.
    ''' </summary>
    Public Function CheckBounds(ByVal theSender As ComboBox) As Boolean
        Dim theObject As KINPROCLib.Rxn
        Dim sender As String = CStr(theSender.SelectedItem)
        Dim currentvar As String
        Dim ParamName As String = String.Empty
        Dim varValue As Double
        Dim varStr As String
        Dim var As Object = Nothing

        theObject = KinProc.RxnCfg(iRxn)
        ParamName = "RxnParam(""" & theObject.Name & """)"

        If theSender.Tag.contains(".") Then
            currentvar = KinProc.RxnCfg(iRxn).Class & "(1)" & theSender.Tag
        Else
            currentvar = theSender.Tag
        End If

        Try
            var = Nothing
            var = ControlContext.Resolve(ParamName & "." & currentvar)
        Catch
            Return 1
        End Try

        If Not var Is Nothing Then
            Dim varlow As Double = var.lower(sender)
            Dim varhigh As Double = var.upper(sender)
            Dim currentvalue As Double = var.value("CurrentUnits")

            varValue = CDbl(currentvalue)

            If varValue < varlow Then
                varStr = var.Description
                bNotLostFocus = True
                Throw New BatchSepTooLowValueException("Value for " & varStr & " is out of range." & vbCrLf & "It must be between " & varlow & " and " & varhigh)
            ElseIf varValue > varhigh Then
                varStr = var.Description
                bNotLostFocus = True
                Throw New BatchSepTooHighValueException("Value for " & varStr & " is out of range." & vbCrLf & "It must be between " & varlow & " and " & varhigh)
            End If

            CheckBounds = 1
            bNotLostFocus = False
        End If
    End Function

#End Region

#Region "Order Grid"

    ''' <summary>
    ''' Clicking a cell or entering edit mode enables plain copy and paste, and disables
    ''' copy-with-headers.
    ''' </summary>
    Private Sub grdOrderForward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdOrderForward.Click, grdOrderForward.AfterEnterEditMode
        CopyWithHeadersForwardTSMI.Enabled = False
        CopyForwardTSMI.Enabled = True
        PasteForwardTSMI.Enabled = True
    End Sub
    ''' <summary>
    ''' While a cell's drop-down list opens, all three forward copy and paste items are disabled.
    ''' </summary>
    Private Sub grdOrderForward_BeforeCellListDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles grdOrderForward.BeforeCellListDropDown
        CopyWithHeadersForwardTSMI.Enabled = False
        CopyForwardTSMI.Enabled = False
        PasteForwardTSMI.Enabled = False
    End Sub
    ''' <summary>
    ''' The column chooser is cancelled, and the request selects the whole grid instead. This
    ''' enables copy-with-headers and disables paste, leaving plain copy as it was.
    ''' </summary>
    Private Sub grdOrderForward_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles grdOrderForward.BeforeColumnChooserDisplayed
        e.Cancel = True
        CopyWithHeadersForwardTSMI.Enabled = True
        PasteForwardTSMI.Enabled = False
        SelectEntireGrid(sender)
    End Sub
    Private Sub CopyWithHeadersForwardTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyWithHeadersForwardTSMI.Click
        CopyEntireGrid(grdOrderForward)
    End Sub
    Private Sub CopyForwardTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyForwardTSMI.Click
        CopyGrid(grdOrderForward)
    End Sub
    Private Sub PasteForwardTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteForwardTSMI.Click
        ' PasteGrid is given both the grid and its backing table, TableOrderForward.
        PasteGrid(grdOrderForward, TableOrderForward)
    End Sub


    ''' <summary>
    ''' The reverse-grid handlers mirror the forward ones, using the reverse menu items and
    ''' TableOrderReverse.
    ''' </summary>
    Private Sub grdOrderReverse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdOrderReverse.Click, grdOrderReverse.AfterEnterEditMode
        CopywithheadersReverseTSMI.Enabled = False
        CopyReverseTSMI.Enabled = True
        PasteReverseTSMI.Enabled = True
    End Sub
    Private Sub grdOrderReverse_BeforeCellListDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles grdOrderReverse.BeforeCellListDropDown
        CopywithheadersReverseTSMI.Enabled = False
        CopyReverseTSMI.Enabled = False
        PasteReverseTSMI.Enabled = False
    End Sub
    Private Sub grdOrderReverse_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles grdOrderReverse.BeforeColumnChooserDisplayed
        e.Cancel = True
        CopywithheadersReverseTSMI.Enabled = True
        PasteReverseTSMI.Enabled = False
        SelectEntireGrid(sender)
    End Sub
    Private Sub CopywithheadersReverseTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopywithheadersReverseTSMI.Click
        CopyEntireGrid(grdOrderReverse)
    End Sub
    Private Sub CopyReverseTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyReverseTSMI.Click
        CopyGrid(grdOrderReverse)
    End Sub
    Private Sub PasteReverseTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteReverseTSMI.Click
        PasteGrid(grdOrderReverse, TableOrderReverse)
    End Sub
#End Region

#Region "Adsorption controls"

    ''' <summary>
    ''' Only the "LHHW" class shows the adsorption section and fills it; any other class hides it
    ''' and fills nothing. The steps run in order: the exponent grid, then the term list, then the
    ''' constants for the term selected in that list, then the summary.
    ''' </summary>
    Private Sub InitialiseAdsorption()
        Dim theObject As KINPROCLib.Rxn
        theObject = KinProc.RxnCfg(iRxn)
        Dim rxnClass As String = theObject.Class
        Select Case rxnClass
            Case "LHHW"
                Utils.EnableSection(pnlSectionAdsorption, pnlAdsorptionTitle, pnlAdsorptionLine, True)

                Dim varname As String = rxnClass & "(1).Ads_Power"
                TxtAdsPower.Text = Utilities.FormatValue(theObject.NDRxn.Var(varname).Value)

                InitializeGrdAdsConcExp()

                InitialiseCmbTerm()
                ' InitialiseCmbTerm has just selected index 0, so the text is "1" and the first
                ' term's constants load.
                Dim termno As Short = CmbTerm.Text
                InitialiseAdsConst(termno)
                UpdateAdsSummary()

            Case Else
                Utils.EnableSection(pnlSectionAdsorption, pnlAdsorptionTitle, pnlAdsorptionLine, False)
        End Select
    End Sub

    ''' <summary>
    ''' The list always starts with item 1, then adds 2 to nNode. With NAdsTerm 3 the items are 1,
    ''' 2, 3. With 0, the list still holds "1" but the combo is disabled.
    ''' </summary>
    Private Sub InitialiseCmbTerm()
        Dim theObject As KINPROCLib.Rxn
        Dim ParamName As String
        Dim i As Integer

        With CmbTerm
            .Items.Clear()
            theObject = KinProc.RxnCfg(iRxn)
            ParamName = theObject.Class & "(1).NAdsTerm"
            Dim nNode As Integer = theObject.NDRxn.Param(ParamName).Value

            .Items.Add(1)
            For i = 2 To nNode
                .Items.Add(i)
            Next
            .DropDownStyle = ComboBoxStyle.DropDownList
            .SelectedIndex = 0
            .Enabled = (nNode > 0)
        End With
    End Sub

    ''' <summary>
    ''' Loads the four coefficients of one term. For term 2 the names are "LHHW(1).KAdsCoef(2,1)"
    ''' through "LHHW(1).KAdsCoef(2,4)", shown in boxes A to D. The class prefix is fixed as LHHW,
    ''' and termno is not modified.
    ''' </summary>
    Private Sub InitialiseAdsConst(ByRef termno As Short)
        Dim theObject As KINPROCLib.Rxn
        Dim ParamName As String
        Dim VarName As String

        theObject = KinProc.RxnCfg(iRxn)
        VarName = "LHHW(1).KAdsCoef(" & termno
        ParamName = VarName & ",1)"
        TxtAdsA.Text = Utilities.FormatValue(theObject.NDRxn.Var(ParamName).Value)
        ParamName = VarName & ",2)"
        TxtAdsB.Text = Utilities.FormatValue(theObject.NDRxn.Var(ParamName).Value)
        ParamName = VarName & ",3)"
        TxtAdsC.Text = Utilities.FormatValue(theObject.NDRxn.Var(ParamName).Value)
        ParamName = VarName & ",4)"
        TxtAdsD.Text = Utilities.FormatValue(theObject.NDRxn.Var(ParamName).Value)

    End Sub

    ''' <summary>
    ''' Rebuilds the exponent table: a Component text column plus maxexp+1 Double "Term" columns
    ''' that default to 0. With NAdsTerm 2 the columns are Component, Term 1, Term 2 and Term 3.
    ''' </summary>
    Private Sub InitializeGrdAdsConcExp()
        Dim theObject As KINPROCLib.Rxn
        Dim i, j, k As Short
        Dim rowno, varno As Short
        Dim nexp, maxexp As Short
        Dim ParamName As String
        Dim IndexVarSet As KINPROCLib.VarColl
        Dim StrSet As KINPROCLib.StrColl
        Dim Var As KINPROCLib.Var

        TableAdsConcExp = Nothing
        TableAdsConcExp = New DataTable

        theObject = KinProc.RxnCfg(iRxn)
        Dim RxnVars As KINPROCLib.VarColl
        RxnVars = theObject.NDRxn.Var
        maxexp = theObject.NDRxn.Param("LHHW(1).NAdsTerm").Value

        'Updating the Grid Specifications
        Dim ColComp As DataColumn
        Dim ColTerm As DataColumn
        ColComp = New DataColumn("Component", GetType(String))
        ColComp.DefaultValue = ""
        TableAdsConcExp.Columns.Add(ColComp)
        For j = 1 To maxexp + 1
            ColTerm = New DataColumn("Term " & j, GetType(Double))
            ColTerm.DefaultValue = 0
            TableAdsConcExp.Columns.Add(ColTerm)
        Next

        Dim TableRow As DataRow
        'Fill in the grid with the reaction information
        If maxexp > 0 Then
            ' Rows come from the components in term 1's exponent set. StrSet records the names in
            ' the same order, so a name's position in StrSet minus one is its row index.
            IndexVarSet = New KINPROCLib.VarColl
            StrSet = New KINPROCLib.StrColl
            ParamName = "LHHW(1).AdsParam(1).Exponent"
            IKinProcUtil.ExtractParamSet(RxnVars, ParamName, IndexVarSet)
            nexp = IndexVarSet.Count
            For j = 1 To nexp
                TableRow = TableAdsConcExp.NewRow
                TableRow.Item("Component") = IndexVarSet(j).Name
                TableAdsConcExp.Rows.Add(TableRow)
                rowno = StrSet.Add(IndexVarSet(j).Name)
            Next

            ' For each term i, every component is located through IndexInTheSet on StrSet and its
            ' exponent is written into column i. Column 0 holds the component name, so column i is
            ' "Term i".
            For i = 1 To maxexp
                IndexVarSet = New KINPROCLib.VarColl
                ParamName = "LHHW(1).AdsParam(" & i & ").Exponent"
                IKinProcUtil.ExtractParamSet(RxnVars, ParamName, IndexVarSet)
                nexp = IndexVarSet.Count
                For j = 1 To nexp
                    With IndexVarSet(j)
                        varno = Module1.IndexInTheSet(.Name, StrSet)
                    End With
                    ' Entries whose unit is "*" are skipped and keep the column default of 0.
                    If IndexVarSet(j).Unit <> "*" Then TableAdsConcExp.Rows(varno - 1).Item(i) = Utilities.FormatValue(IndexVarSet(j).Value)
                Next
            Next
        End If

        ' Committing the loaded rows leaves none of them pending as additions in the table.
        TableAdsConcExp.AcceptChanges()

        grdAdsConcExp.DataSource = TableAdsConcExp

        ' A fixed add-row at the top lets the user add components. The fixed first-column header
        ' keeps component names visible while scrolling.
        grdAdsConcExp.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.FixedAddRowOnTop
        grdAdsConcExp.DisplayLayout.UseFixedHeaders = True
        grdAdsConcExp.DisplayLayout.Bands(0).Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        grdAdsConcExp.DisplayLayout.Bands(0).Columns(0).Header.Fixed = True

        Dim numOfColumn As Integer = TableAdsConcExp.Columns.Count

        SetCompList(grdAdsConcExp)

        UpdateAdsConcExpColumnCaptions()
    End Sub

#Region "Adsorption controls event handlers"

    ''' <summary>
    ''' Only row additions are processed. When the new row's last column is nonzero, another term
    ''' column is added with isInitialising raised. With columns Component, Term 1 and Term 2, a new
    ''' row with a nonzero Term 2 adds Term 3. UpdateAdsorption is skipped while bPaste is set.
    ''' </summary>
    Private Sub TableAdsConcExp_RowChanged(ByVal sender As System.Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles TableAdsConcExp.RowChanged
        Dim i As Integer

        'ignore such changes during initialization of association grid; use separate change event handler
        If isInitialising Then Exit Sub

        Select Case e.Action
            Case DataRowAction.Add
                i = TableAdsConcExp.Columns.Count
                If e.Row.Item(i - 1) <> 0 Then
                    isInitialising = True
                    AddAdsConcExpCol()
                    isInitialising = False
                End If
                If Not bPaste Then UpdateAdsorption()
                'set reinit to true for underlying data to be reflected back to Batchsep...
                If Not (BSTop.ControlContext.Reinit.value) Then BSTop.ControlContext.Reinit.value = True
                bReactionModelChanged = True
        End Select

    End Sub
#End Region
#End Region

End Class
