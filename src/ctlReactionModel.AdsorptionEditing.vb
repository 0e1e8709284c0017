' Edits the adsorption terms of the LHHW(1) rate expression for the reaction selected by iRxn,
' using a grid bound to TableAdsConcExp and four coefficient text boxes. Grid cell events check
' numbers and component names, and they add a column to the table when the last column is edited.
' Pressing Enter in the grid runs UpdateAdsorption, which takes the term count from the columns
' and writes per-component exponents and active-component sets into both the KinProc reaction
' variables and the ControlContext LHHW object. The term combo chooses which term's four KAdsCoef
' values the text boxes show, and UpdateKads writes edits to those boxes back. Both
' UpdateAdsorption and UpdateKads set the Reinit flag and bReactionModelChanged.
Partial Friend Class ctlReactionModel
	
	Inherits ATNodeControl
	
                                'having multiple click events 

  Private Sub UpdateAdsorption()

    Dim vvKadsParamsNew As KINPROCLib.VarColl = New KINPROCLib.VarColl  ' For adsorption isotherm equilibrium constant coefficients

    Try

      Dim ij As Short
      Dim iAds As Short
      Dim sAdsCoefChildPath As String
      Dim sAdsParamChildPath As String
      Dim oLHHW As Object
      Dim sCmp As String
      Dim dvalue As Double
      Dim vvNDRxnVarColl As KINPROCLib.VarColl
      Dim iAdsTerms As Integer
      Dim iColCount As Integer
      Dim iRowCount As Integer
      Dim vvRxn As KINPROCLib.Rxn
      Dim drAdsConcExp As DataRow
      Dim oActiveCmps As Object
      Dim iVarIndex As Short


      vvRxn = KinProc.RxnCfg.Item(iRxn)


      oLHHW = ControlContext.RxnParam(vvRxn.Name).LHHW(1)

      vvNDRxnVarColl = vvRxn.NDRxn.Var
      ' The stored term count is compared with the table width below, and the table width wins.
      iAdsTerms = CInt(vvRxn.NDRxn.Param.Item("LHHW(1).NAdsTerm").Value)

      ' Create a column for adsorption concentration data if one is not present already, eg from xml file
      iColCount = TableAdsConcExp.Columns.Count
      ' A column contains a numeric value for each row in the adsorption concentration experimental data table
      ' The columnn caption gives the numeric value of the Adsorption term, 1, 2 .. etc
      ' though the final column is rolloing over to next term

      'Update NAdsTerm on basis of extent of the set of Adsorption concentration experiment data
      If iColCount - 1 > iAdsTerms + 1 Then
        ' This test reduces to iColCount - 2 > iAdsTerms. Column 0 holds the component name and
        ' the last column is a spare one, so the term count is the column count minus 2; for
        ' example, 5 columns give 3 terms. When growing, a one-entry set keyed by the new term
        ' number with value 0 is stored under that term's KAdsCoef path.
        iAdsTerms = iColCount - 2
        vvRxn.NDRxn.Param("LHHW(1).NAdsTerm").Value = iAdsTerms
        vvKadsParamsNew = New KINPROCLib.VarColl
        ij = CShort(vvKadsParamsNew.AddVar(iAdsTerms, 0))
        sAdsCoefChildPath = "LHHW(1).KAdsCoef(" & iAdsTerms
        IKinProcUtil.StoreKadsCoefSet(vvNDRxnVarColl, sAdsCoefChildPath, vvKadsParamsNew)
      ElseIf iColCount - 1 < iAdsTerms + 1 Then
        ' Shrinking only lowers the count in this branch. Nothing else is done for the dropped
        ' terms.
        iAdsTerms = iColCount - 2
        vvRxn.NDRxn.Param("LHHW(1).NAdsTerm").Value = iAdsTerms
      End If

      ' Keeps the ControlContext LHHW object's term count equal to the reaction parameter just
      ' set.
      oLHHW.NAdsTerm.value = iAdsTerms

      vvKadsParamsNew = New KINPROCLib.VarColl  'The KAdsParams will be updated by the control types
      ' An empty collection is stored under each term's exponent path before the per-column pass
      ' below writes the row data.
      For ij = 1 To iAdsTerms
        sAdsParamChildPath = "LHHW(1).AdsParam(" & ij & ").Exponent"
        IKinProcUtil.StoreParamSet(vvNDRxnVarColl, sAdsParamChildPath, vvKadsParamsNew)
      Next


      iRowCount = TableAdsConcExp.Rows.Count
      ' Column ij of the table feeds term ij, and the loop stops before the spare last column. A
      ' failure in one column shows its stack trace, and the loop then carries on with the next
      ' column.
      For ij = 1 To iColCount - 2

        Try
          vvKadsParamsNew = New KINPROCLib.VarColl

          sAdsParamChildPath = "LHHW(1).AdsParam(" & ij & ").Exponent"


          For iAds = 0 To iRowCount - 1
            drAdsConcExp = TableAdsConcExp.Rows(iAds)
            sCmp = drAdsConcExp.Item("Component")
            ' Rows are read from the top, and the first blank component ends the term, so rows
            ' below a blank one are not stored.
            If sCmp.Trim = String.Empty Then Exit For 'Add rows only to last last row which is blank
            ' Extract variant array properties from column
            If TypeOf drAdsConcExp.Item(ij) Is DBNull Then
              ' Blank or non-numeric cells are stored as exponent 0 rather than skipped, so every
              ' named component above the first blank row gets an entry in every term.
              dvalue = CDbl(0)
            ElseIf Not Double.TryParse(drAdsConcExp.Item(ij), dvalue) Then
              dvalue = CDbl(0)
            End If
            iVarIndex = CShort(vvKadsParamsNew.AddVar(sCmp, dvalue))
          Next

          IKinProcUtil.StoreParamSet(vvNDRxnVarColl, sAdsParamChildPath, vvKadsParamsNew)

        Catch e As Exception
          Utils.ABMMsgBox(e.StackTrace)
        End Try

      Next

      ' Incremental update is suspended while the active-component sets are replaced. The Finally
      ' block turns it back on even if an assignment throws.
      ControlContext.DisableIncrementalUpdate()
      Try

      For ij = 1 To iAdsTerms
        sAdsParamChildPath = "LHHW(1).AdsParam(" & ij & ").Exponent"

        vvKadsParamsNew = New KINPROCLib.VarColl
        ' Reads back the set just stored, so ActiveComps lists exactly the component names written
        ' for this term.
        IKinProcUtil.ExtractParamSet(vvRxn.NDRxn.Var, sAdsParamChildPath, vvKadsParamsNew)

        ' Extract variant array properties from column
        oActiveCmps = ControlContext.NewStringSet
        For Each ovNDRxnVar As KINPROCLib.Var In vvKadsParamsNew
          oActiveCmps.AddValues(ovNDRxnVar.Name)
        Next
        oLHHW.AdsParam(ij).ActiveComps.value = oActiveCmps

      Next
      Finally
        ControlContext.EnableIncrementalUpdate()
      End Try


      ' Exponent values are assigned in a separate pass after incremental update is re-enabled.
      ' Each value is addressed on the LHHW object by component name.
      For ij = 1 To iAdsTerms
        sAdsParamChildPath = "LHHW(1).AdsParam(" & ij & ").Exponent"

        vvKadsParamsNew = New KINPROCLib.VarColl
        IKinProcUtil.ExtractParamSet(vvRxn.NDRxn.Var, sAdsParamChildPath, vvKadsParamsNew)
        ' Extract variant array properties from column
        For Each ovNDRxnVar As KINPROCLib.Var In vvKadsParamsNew
          oLHHW.AdsParam(ij).Exponent(ovNDRxnVar.Name).value = ovNDRxnVar.Value
        Next

      Next

      ' Flags the top-level context for reinitialisation and marks the model changed. It then
      ' rebuilds the term combo and the summary for the new term count.
      If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True

      bReactionModelChanged = True
      InitialiseCmbTerm()
      UpdateAdsSummary()

    Catch excep As System.Runtime.InteropServices.COMException
      Dim msg As String = excep.Message & vbNewLine & excep.Source & vbNewLine & excep.StackTrace
      Utils.ABMMsgBox("COM exception: " & vbNewLine & msg)
    Catch excep As Exception
      Dim msg As String = excep.Message & vbNewLine & excep.Source & vbNewLine & excep.StackTrace
      Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & msg)
    End Try

  End Sub

 


  ''' <summary>
  ''' Copies each accepted grid edit into TableAdsConcExp. Rejected edits are undone with
  ''' CancelUpdate, so the grid shows the previous value again.
  ''' </summary>
  Private Sub grdAdsConcExp_CellChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdAdsConcExp.CellChange
    'Here when the concentration is changed, or cell is clicked

    Dim svalue As String

    Try
      If Not CheckDataTypeForCell(e) Then
        Utils.ABMMsgBox(e.Cell.Column.Header.Caption & " must be specified as a number")
        e.Cell.CancelUpdate()
        Return
      End If

      svalue = e.Cell.Text
      ' When the name is a duplicate, CheckComponentUnique has already shown the message and
      ' cancelled the edit.
      If Not CheckComponentUnique(e) Then Return

      ' Only rows that already exist in the table and only non-blank text are written. A grid row
      ' past the table's row count is left alone.
      If TableAdsConcExp.Rows.Count > e.Cell.Row.Index AndAlso svalue.Trim <> "" Then ' then the gird is just being edited with current values 
        'don't set table values for the gridrow out of scope because the LHHW has not changed
        If e.Cell.Column.Index <> 0 Then
          'Check that the value is within bounds
          CheckBounds(svalue)
        End If

        ' Editing the spare last column makes it a real term, so a new spare column is appended.
        ' isInitialising keeps AfterCellUpdate from acting while the table schema changes.
        If e.Cell.Column.Index = TableAdsConcExp.Columns.Count - 1 Then
          'Here you can add another COLUMN if it is not the component column
          isInitialising = True
          AddAdsConcExpCol()
          isInitialising = False
        End If

        TableAdsConcExp.Rows(e.Cell.Row.Index).Item(e.Cell.Column.Index) = svalue
      End If

      ' Reached only when the edit was not rejected, so the cell goes back to the normal text
      ' colour.
      e.Cell.Appearance.ForeColor = System.Drawing.SystemColors.WindowText
    Catch excep As BatchSepTooLowValueException
      ' Values outside 0 to 5 from CheckBounds end here. For example, 7 is cancelled with no
      ' message.
      e.Cell.CancelUpdate()
    Catch excep As BatchSepTooHighValueException
      e.Cell.CancelUpdate()
    Catch excep As System.Runtime.InteropServices.COMException
      Dim msg As String = excep.Message & vbNewLine & excep.Source & vbNewLine & excep.StackTrace
      Utils.ABMMsgBox("COM exception: " & vbNewLine & msg)
    Catch excep As Exception
      Dim msg As String = excep.Message & vbNewLine & excep.Source & vbNewLine & excep.StackTrace
      Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & msg)
    End Try


  End Sub

  Private Sub grdAdsConcExp_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdAdsConcExp.AfterCellUpdate

    ' Skipped while AddAdsConcExpCol rebuilds the columns. Otherwise a blank cell is stored as 0
    ' and the component name is checked again after the update.
    If isInitialising Then Exit Sub
    'Here the concentration is
    If TypeOf (e.Cell.Value) Is DBNull Then
      e.Cell.Value = 0
      'If loading from spreadsheet data cannot be put into grid becuase blank.
    End If

    CheckComponentUnique(e)

  End Sub

  ''' <summary>
  ''' Returns False only for an edit in column 0 whose trimmed text matches, ignoring case, the
  ''' component in another grid row. For example, " co " clashes with "CO". Edits in other columns
  ''' always pass.
  ''' </summary>
  Private Function CheckComponentUnique(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) As Boolean

    If e.Cell.Column.Index = 0 Then
      Dim iRow As Integer
      For iRow = 0 To grdAdsConcExp.Rows.Count - 1
        If grdAdsConcExp.Rows(iRow).Index <> e.Cell.Row.Index AndAlso _
          String.Compare(grdAdsConcExp.Rows(iRow).Cells(e.Cell.Column.Index).Text.Trim, e.Cell.Text.Trim, True) = 0 Then
          Utils.ABMMsgBox("Component name must be unique")
          e.Cell.CancelUpdate()
          Return False
        End If
      Next
    End If
    Return True
  End Function

  Private Sub grdAdsConcExp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdAdsConcExp.KeyDown

    If e.KeyCode = Keys.Enter Then
      ' Enter commits the whole table through UpdateAdsorption before the selection moves on.
      UpdateAdsorption()
      ClickEnterToSelected(grdAdsConcExp)
    ElseIf e.KeyCode = Keys.Delete Then
      DeleleAdsExp()      'deletes currently selected cells
    End If

  End Sub

  Private Sub AddAdsConcExpCol()
    'This updates the data table
    'Chnages may or may not take effect - update grid width
    Dim i As Integer
    Dim drcol As DataColumn
    ' The new column is named from the current count, so with 4 columns it becomes "Term 4". It is
    ' typed Double with default 0, so new cells start as numbers.
    i = TableAdsConcExp.Columns.Count
    drcol = New DataColumn("Term " & i, GetType(System.Double))
    drcol.DefaultValue = 0
    TableAdsConcExp.Columns.Add(drcol)
    ' AcceptChanges marks the existing rows as unchanged after the schema change.
    TableAdsConcExp.AcceptChanges()
    UpdateAdsConcExpColumnCaptions()
  End Sub

  Private Sub txtAdsPower_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAdsPower.Leave

    ' CheckBounds sets bNotLostFocus just before it throws, and while the flag is set this handler
    ' does nothing. Each catch below puts focus back in the box and clears the flag.
    If bNotLostFocus Then Exit Sub

    Try
      CheckBounds(TxtAdsPower.Text)
      txt_Leave(sender, e)
      UpdateAdsSummary()

    Catch excep As BatchSepNotNumberException
      TxtAdsPower.Focus()
      bNotLostFocus = False
    Catch excep As BatchSepTooHighValueException
      TxtAdsPower.Focus()
      bNotLostFocus = False
    Catch excep As BatchSepTooLowValueException
      TxtAdsPower.Focus()
      bNotLostFocus = False
    End Try

  End Sub

  Private Sub txtAdsPower_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAdsPower.KeyPress
    Try
      ' Only the Enter key runs the bounds check here. The same three failures keep focus in the
      ' box.
      If e.KeyChar = vbCr Then
        CheckBounds(TxtAdsPower.Text)
        txt_KeyPress(sender, e)
        UpdateAdsSummary()
      End If

    Catch excep As BatchSepNotNumberException
      TxtAdsPower.Focus()
      bNotLostFocus = False
    Catch excep As BatchSepTooHighValueException
      TxtAdsPower.Focus()
      bNotLostFocus = False
    Catch excep As BatchSepTooLowValueException
      TxtAdsPower.Focus()
      bNotLostFocus = False
    End Try
  End Sub

  ''' <summary>
  ''' Accepts any numeric text from 0 to 5 inclusive. For example, "5.5" raises the too-high
  ''' exception and "-1" raises the too-low one. The flag is set before each throw so that the Leave
  ''' handlers ignore the focus change that follows.
  ''' </summary>
  Private Sub CheckBounds(ByVal value As String)
    'default also since only Kads ranges from 0 to 5
    If Not IsNumeric(value) Then
      bNotLostFocus = True
      Throw New BatchSepNotNumberException("Value " & value & " is not a number")
    ElseIf CDbl(value) > 5 Then
      bNotLostFocus = True
      Throw New BatchSepTooHighValueException("Value " & value & " is out of range." & vbNewLine & "It must be between 0.0 and 5.0")
    ElseIf CDbl(value) < 0 Then
      bNotLostFocus = True
      Throw New BatchSepTooLowValueException("Value " & value & " is out of range." & vbNewLine & "It must be between 0.0 and 5.0")
    End If
  End Sub

  Private Sub txtAdsA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAdsA.Leave

    If bNotLostFocus OrElse isInitialising Then Exit Sub

    ' Writes coefficient index 1 of the term currently shown in CmbTerm; boxes B, C and D use 2, 3
    ' and 4. CmbTerm.Text must hold an integer term number.
    UpdateKads(CInt(CmbTerm.Text), 1, TxtAdsA.Text)

  End Sub

  Private Sub txtAdsA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAdsA.KeyPress
    If isInitialising Then Exit Sub
    If e.KeyChar = vbCr Then
      UpdateKads(CInt(CmbTerm.Text), 1, TxtAdsA.Text)
      ' SelectAll leaves the value ready to type over. Marking the key handled stops the text box
      ' from processing the Enter character any further.
      TxtAdsA.SelectAll()
      e.Handled = True
    End If
  End Sub

  Private Sub txtAdsB_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAdsB.Leave
    If bNotLostFocus OrElse isInitialising Then Exit Sub
    UpdateKads(CInt(CmbTerm.Text), 2, TxtAdsB.Text)
  End Sub

  Private Sub txtAdsB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAdsB.KeyPress
    If isInitialising Then Exit Sub
    If e.KeyChar = vbCr Then
      UpdateKads(CInt(CmbTerm.Text), 2, TxtAdsB.Text)
      TxtAdsB.SelectAll()
      e.Handled = True
    End If
  End Sub

  Private Sub txtAdsC_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAdsC.Leave
    If bNotLostFocus OrElse isInitialising Then Exit Sub
    UpdateKads(CInt(CmbTerm.Text), 3, TxtAdsC.Text)
  End Sub

  Private Sub txtAdsC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAdsC.KeyPress
    If isInitialising Then Exit Sub
    If e.KeyChar = vbCr Then
      UpdateKads(CInt(CmbTerm.Text), 3, TxtAdsC.Text)
      TxtAdsC.SelectAll()
      e.Handled = True
    End If
  End Sub

  Private Sub txtAdsD_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAdsD.Leave
    If bNotLostFocus OrElse isInitialising Then Exit Sub
    UpdateKads(CInt(CmbTerm.Text), 4, TxtAdsD.Text)
  End Sub

  Private Sub txtAdsD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAdsD.KeyPress
    If isInitialising Then Exit Sub
    If e.KeyChar = vbCr Then
      UpdateKads(CInt(CmbTerm.Text), 4, TxtAdsD.Text)
      TxtAdsD.SelectAll()
      e.Handled = True
    End If
  End Sub

  Private Sub CmbTerm_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbTerm.SelectedIndexChanged
    Dim termno As Short

    ' The combo text is the term number, and the text boxes and summary are reloaded for that
    ' term.
    termno = CShort(CmbTerm.Text)
    InitialiseTxtAds(termno)
    UpdateAdsSummary()

  End Sub


  Private Sub InitialiseTxtAds(ByRef termno As Short)
    Dim svar As String
    Dim vvRxn As KINPROCLib.Rxn

    vvRxn = KinProc.RxnCfg.Item(iRxn)

    ' Builds paths such as LHHW(1).KAdsCoef(2,1) through LHHW(1).KAdsCoef(2,4) for term 2 and
    ' formats each stored value into boxes A to D.
    svar = "LHHW(1).KAdsCoef(" & termno
    svar = svar & ",1)"
    TxtAdsA.Text = Utilities.FormatValue(vvRxn.NDRxn.Var.Item(svar).Value)
    svar = "LHHW(1).KAdsCoef(" & termno & ",2)"
    TxtAdsB.Text = Utilities.FormatValue(vvRxn.NDRxn.Var.Item(svar).Value)
    svar = "LHHW(1).KAdsCoef(" & termno & ",3)"
    TxtAdsC.Text = Utilities.FormatValue(vvRxn.NDRxn.Var.Item(svar).Value)
    svar = "LHHW(1).KAdsCoef(" & termno & ",4)"
    TxtAdsD.Text = Utilities.FormatValue(vvRxn.NDRxn.Var.Item(svar).Value)

  End Sub

  Private Sub UpdateKads(ByVal termno As Integer, ByVal iKads As Integer, ByVal Value As String)
    Dim path As String
    Dim vvRxn As KINPROCLib.Rxn

    vvRxn = KinProc.RxnCfg.Item(iRxn)

    path = "LHHW(1).KAdsCoef(" & termno & "," & iKads & ")"

    ' Non-numeric input is reported and dropped without any write.
    If Not IsNumeric(Value) Then
      Utils.ABMMsgBox("Value " & Value & " is not a number")
      Return
    End If

    ' Valid input is written both to the reaction variable and to the ControlContext parameter
    ' resolved from the same path, so the two hold the same value.
    vvRxn.NDRxn.Var.Item(path).Value = CDbl(Value)
    ControlContext.RxnParam(vvRxn.Name).Resolve(path).value = CDbl(Value)
    UpdateAdsSummary()

    If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True

    bReactionModelChanged = True

  End Sub

  Private Sub cmdAdsExpRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdsExpRemove.Click
    ' Runs the same deletion as the Delete key in the grid.
    DeleleAdsExp()
  End Sub
End Class
