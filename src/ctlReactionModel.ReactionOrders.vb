Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinChart

Partial Friend Class ctlReactionModel
   Inherits ATNodeControl

   'Allows for any reactions that use Kinetic Parameters to be handled

   'Most of the time there is only the first index in any reaction based context.


#Region "Order"

   Private Sub UpdateOrderForward()
      'UPGRADE_NOTE: On Error GoTo was replaced with Try-Catch. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FA2B8C13-EA65-4EFF-AC5C-B3D4E95A0FEA"'
      Try
         'OK we have modified a record in the datatable.
         Dim r As KINPROCLib.Rxn = KinProc.RxnCfg.Item(iRxn)
         ' Varc is the reaction's own collection and is cleared and refilled below, so every entry
         ' not rebuilt from the table must first be copied into Vset or it is lost.
         Dim Varc As KINPROCLib.VarColl = r.NDRxn.Var
         'Get Kinetic Parameters
         Dim Vset As KINPROCLib.VarColl = New KINPROCLib.VarColl
         Dim i As Short
         For i = 1 To Varc.Count
            ' "ExponentRev" contains "Exponent", so reverse orders reach the Else branch and are
            ' kept there. Only forward Exponent entries are dropped, to be rebuilt from the table.
            If Not Varc.Item(i).Name.Contains("Exponent") Then
               'This is VarColl that is not associated with the Exponent array. 
               'Add it into the varcoll so it is not lost.
               Vset.Add(Varc.Item(i))
            Else
               'This is an exponent array variable.
               If Varc.Item(i).Name.Contains("ExponentRev") Then
                  Vset.Add(Varc.Item(i))
               End If
               ' Exponent names that also contain "AdsParam" are kept as they are and not rebuilt
               ' from the table.
               If Varc.Item(i).Name.Contains("AdsParam") Then
                  Vset.Add(Varc.Item(i))
               End If
            End If
         Next

         Dim row As DataRow
         Dim iRow As Integer
         For iRow = 0 To TableOrderForward.Rows.Count - 1
            row = TableOrderForward.Rows(iRow)
            ' Deleted rows and rows with no component or no order are skipped, so a blank row
            ' removes that component's order rather than writing a value.
            If row.RowState <> DataRowState.Deleted AndAlso Not TypeOf row("Component") Is System.DBNull AndAlso Not TypeOf row("Order") Is System.DBNull Then
               Dim comp As String = CStr(row("Component"))
               ' For component A this gives the name Exponent("A"), with the quotes in the name.
               Dim exp As String = "Exponent(""" & comp & """)"
               ' A non-numeric order throws InvalidCastException here, before Varc is cleared, so
               ' the model keeps its old entries.
               Dim order As Double = CDbl(row("Order"))
               Vset.AddVar(exp, order)
            End If
         Next iRow

         ' After the refill, kept entries come first in their old order, then one entry per table
         ' row in table order.
         Varc.RemoveAll()
         Dim cnt As Short = Vset.Count
         For i = 1 To cnt
            Varc.Add(Vset.Item(i))
         Next

         Validate()

         Dim MSet As KINPROCLib.VarColl = New KINPROCLib.VarColl
         With r.NDRxn
            IKinProcUtil.ExtractParamSet(.Var, "Exponent", MSet)
         End With
         Dim sVar As Object = ControlContext.RxnParam(r.Name)

         Dim sSet As Object = ControlContext.NewStringSet
         Dim uVar As KINPROCLib.Var
         For Each uVar In MSet
            sSet.AddValues(uVar.Name)
         Next

         ' The active component names are set before each exponent value is written under the same
         ' names.
         sVar.ActiveComps.value = sSet

         For Each uVar In MSet
            sVar.Exponent(uVar.Name).value = uVar.Value
         Next

      Catch ex As InvalidCastException
         Utils.ABMMsgBox("Order must be a number")
      Catch ex As COMException
         Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
         Utils.ABMMsgBox("COM exception: " & vbCrLf & sMsg)
      Catch ex As Exception
         Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
         Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
      End Try

   End Sub

   Private Sub UpdateOrderReverse()
      'UPGRADE_NOTE: On Error GoTo was replaced with Try-Catch. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FA2B8C13-EA65-4EFF-AC5C-B3D4E95A0FEA"'
      Try
         'OK we have modified a record in the datatable.
         Dim r As KINPROCLib.Rxn = KinProc.RxnCfg.Item(iRxn)
         Dim Varc As KINPROCLib.VarColl = r.NDRxn.Var
         'Get Kinetic Parameters
         Dim Vset As KINPROCLib.VarColl = New KINPROCLib.VarColl
         Dim i As Short
         For i = 1 To Varc.Count
            ' Forward Exponent entries do not contain "ExponentRev", so they are all kept. Only
            ' reverse orders are dropped, to be rebuilt from the table.
            If Not Varc.Item(i).Name.Contains("ExponentRev") Then
               'This is VarColl that is not associated with the Exponent array. 
               'Add it into the varcoll so it is not lost.
               Vset.Add(Varc.Item(i))
            Else
               If Varc.Item(i).Name.Contains("AdsParam") Then
                  Vset.Add(Varc.Item(i))
               End If
            End If
         Next

         Dim row As DataRow
         Dim iRow As Integer
         For iRow = 0 To TableOrderReverse.Rows.Count - 1
            row = TableOrderReverse.Rows(iRow)
            If row.RowState <> DataRowState.Deleted AndAlso Not TypeOf row("Component") Is System.DBNull AndAlso Not TypeOf row("Order") Is System.DBNull Then
               Dim comp As String = CStr(row("Component"))
               ' For component A this gives ExponentRev("A").
               Dim exp As String = "ExponentRev(""" & comp & """)"
               ' A non-numeric order throws here, before Varc is cleared, so the model keeps its
               ' old entries.
               Dim order As Double = CDbl(row("Order"))
               Vset.AddVar(exp, order)
            End If
         Next iRow

         Varc.RemoveAll()
         Dim cnt As Short = Vset.Count
         For i = 1 To cnt
            Varc.Add(Vset.Item(i))
         Next

         Validate()

         Dim MSet As KINPROCLib.VarColl = New KINPROCLib.VarColl
         With r.NDRxn
            IKinProcUtil.ExtractParamSet(.Var, "ExponentRev", MSet)
         End With
         Dim sVar As Object = ControlContext.RxnParam(r.Name)

         Dim sSet As Object = ControlContext.NewStringSet
         Dim uVar As KINPROCLib.Var
         For Each uVar In MSet
            sSet.AddValues(uVar.Name)
         Next

         ' The reverse set goes to ActiveCompsRev and leaves the forward ActiveComps as they are.
         sVar.ActiveCompsRev.value = sSet

         For Each uVar In MSet
            sVar.ExponentRev(uVar.Name).value = uVar.Value
         Next

      Catch ex As InvalidCastException
         Utils.ABMMsgBox("Order must be a number")
      Catch ex As COMException
         Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
         Utils.ABMMsgBox("COM exception: " & vbCrLf & sMsg)
      Catch ex As Exception
         Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
         Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
      End Try

   End Sub

   Private Sub TableOrderForward_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles TableOrderForward.ColumnChanged
      ' This handler checks InInitialiseDrivingForce, but the RowChanged handler checks
      ' isInitialising. Each is skipped only while its own flag is set.
      If InInitialiseDrivingForce Then Return
      UpdateOrderForward()
      ' The flag is only ever set to True here, never cleared.
      If Not BSTop.ControlContext.Reinit.value Then
         BSTop.ControlContext.Reinit.value = True
      End If
      bReactionModelChanged = True
   End Sub

   Private Sub TableOrderForward_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles TableOrderForward.RowChanged
      If isInitialising Then Return
      With e
         Select Case .Action
            Case DataRowAction.Add
               UpdateOrderForward()
               If Not BSTop.ControlContext.Reinit.value Then
                  BSTop.ControlContext.Reinit.value = True
               End If
               bReactionModelChanged = True
            ' Edits to existing rows already reach the model through ColumnChanged, so only added
            ' rows are handled here.
            Case DataRowAction.Change
               'ignore
            Case DataRowAction.Commit
               'ignore
         End Select
      End With
   End Sub

   Private Sub grdOrderForward_CellChange(ByVal sender As System.Object, ByVal e As CellEventArgs) Handles grdOrderForward.CellChange
      'UPGRADE_NOTE: On Error GoTo was replaced with Try-Catch. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FA2B8C13-EA65-4EFF-AC5C-B3D4E95A0FEA"'
      Try
         'Update the underlying table.

         'Check the data type for the cell against the Data type required by the column.
         'Handle Nulls if it is permissible.
         If Not CheckDataTypeForCell(e) Then
            Utils.ABMMsgBox(e.Cell.Column.Header.Caption & " must be specified as a number")
            'Cancel the automatic update by the control.
            e.Cell.CancelUpdate()
            Exit Sub
         End If

         ' Writing this text into the table raises ColumnChanged, which rebuilds the forward
         ' orders in the model.
         Dim Val As String = e.Cell.Text
         'OK this bit is horrible too. The problem is that we are linking a table row to a variable and several
         'operations execute in parallel both changing the table (which updates the variable) and trying to update the control
         'The sequencing could give strange results, which I don't want to have to figure out.
         If TableOrderForward.Rows.Count > e.Cell.Row.Index AndAlso Val.Trim <> "" Then
            ' A grid row index that the table does not have yet is not written, and neither is
            ' blank text. Clearing a cell therefore leaves the table value unchanged.
            TableOrderForward.Rows(e.Cell.Row.Index).Item(e.Cell.Column.Index) = Val
         End If

         e.Cell.Appearance.ForeColor = SystemColors.WindowText
      Catch ex As COMException
         Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
         Utils.ABMMsgBox("COM exception: " & vbCrLf & sMsg)
      Catch ex As Exception
         Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
         Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
      End Try
   End Sub
   Private Sub grdOrderForward_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdOrderForward.KeyDown
      If e.KeyCode = Keys.Enter Then
         ' Pushes the whole table to the model on Enter, whether or not a cell change has been
         ' committed.
         UpdateOrderForward()
         ClickEnterToSelected(grdOrderForward)
      End If
   End Sub

   Private Sub TableOrderReverse_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles TableOrderReverse.ColumnChanged
      If InInitialiseDrivingForce Then Return
      UpdateOrderReverse()
      If Not BSTop.ControlContext.Reinit.value Then
         BSTop.ControlContext.Reinit.value = True
      End If
      bReactionModelChanged = True
   End Sub

   Private Sub TableOrderReverse_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles TableOrderReverse.RowChanged
      If isInitialising Then Return
      With e
         Select Case .Action
            Case DataRowAction.Add
               UpdateOrderReverse()
               If Not BSTop.ControlContext.Reinit.value Then
                  BSTop.ControlContext.Reinit.value = True
               End If
               bReactionModelChanged = True
            Case DataRowAction.Change
               'ignore
            Case DataRowAction.Commit
               'ignore
         End Select
      End With
   End Sub

   Private Sub grdOrderReverse_CellChange(ByVal sender As System.Object, ByVal e As CellEventArgs) Handles grdOrderReverse.CellChange
      'UPGRADE_NOTE: On Error GoTo was replaced with Try-Catch. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FA2B8C13-EA65-4EFF-AC5C-B3D4E95A0FEA"'
      Try
         'Update the underlying table.

         'Check the data type for the cell against the Data type required by the column.
         'Handle Nulls if it is permissible.
         If Not CheckDataTypeForCell(e) Then
            Utils.ABMMsgBox(e.Cell.Column.Header.Caption & " must be specified as a number")
            'Cancel the automatic update by the control.
            e.Cell.CancelUpdate()
            Exit Sub
         End If
         ' Writing this text into the table raises ColumnChanged, which rebuilds the reverse
         ' orders in the model.
         Dim Val As String = e.Cell.Text
         'OK this bit is horrible too. The problem is that we are linking a table row to a variable and several
         'operations execute in parallel both changing the table (which updates the variable) and trying to update the control
         'The sequencing could give strange results, which I don't want to have to figure out.
         If TableOrderReverse.Rows.Count > e.Cell.Row.Index AndAlso Val.Trim <> "" Then
            ' A grid row index that the table does not have yet is not written, and neither is
            ' blank text.
            TableOrderReverse.Rows(e.Cell.Row.Index).Item(e.Cell.Column.Index) = Val
         End If

         e.Cell.Appearance.ForeColor = SystemColors.WindowText

      Catch ex As COMException
         Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
         Utils.ABMMsgBox("COM exception: " & vbCrLf & sMsg)
      Catch ex As Exception
         Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
         Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
      End Try
   End Sub
   Private Sub grdOrderReverse_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdOrderReverse.KeyDown
      If e.KeyCode = Keys.Enter Then
         ' Pushes the whole reverse table to the model on Enter.
         UpdateOrderReverse()
         ClickEnterToSelected(grdOrderReverse)
      End If
   End Sub

   Private Sub CmdRemoveForward_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveForward.Click
      'UPGRADE_NOTE: On Error GoTo was replaced with Try-Catch. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FA2B8C13-EA65-4EFF-AC5C-B3D4E95A0FEA"'
      Try
         'Remove the selected Var
         If grdOrderForward.Selected.Rows.Count = 0 Then
            Utils.ABMMsgBox("You must select a component to delete")
            Exit Sub
         End If
         ' Deleting raises RowDeleted, which rebuilds the model. At that point the rows are in the
         ' Deleted state and are skipped, so their orders are removed.
         grdOrderForward.DeleteSelectedRows()
         ' AcceptChanges drops the deleted rows from Rows and commits the other rows.
         TableOrderForward.AcceptChanges()

      Catch ex As COMException
         Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
         Utils.ABMMsgBox("COM exception: " & vbCrLf & sMsg)
      Catch ex As Exception
         Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
         Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
      End Try

   End Sub

   Private Sub CmdRemoveReverse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveReverse.Click
      'UPGRADE_NOTE: On Error GoTo was replaced with Try-Catch. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FA2B8C13-EA65-4EFF-AC5C-B3D4E95A0FEA"'
      Try

         'Remove the selected Var
         If grdOrderReverse.Selected.Rows.Count = 0 Then
            Utils.ABMMsgBox("You must select a component to delete")
            Exit Sub
         End If
         ' Deleting raises RowDeleted, which rebuilds the reverse orders without the deleted rows.
         grdOrderReverse.DeleteSelectedRows()
         TableOrderReverse.AcceptChanges()

      Catch ex As COMException
         Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
         Utils.ABMMsgBox("COM exception: " & vbCrLf & sMsg)
      Catch ex As Exception
         Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
         Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
      End Try
   End Sub

   ''' <summary>
   ''' This handler has no initialisation guard, so a row deleted during set-up also rebuilds the
   ''' model and sets Reinit.
   ''' </summary>
   Private Sub TableOrderForward_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles TableOrderForward.RowDeleted
      UpdateOrderForward()
      If Not BSTop.ControlContext.Reinit.value Then
         BSTop.ControlContext.Reinit.value = True
      End If
      bReactionModelChanged = True
   End Sub

   Private Sub TableOrderReverse_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles TableOrderReverse.RowDeleted
      UpdateOrderReverse()
      If Not BSTop.ControlContext.Reinit.value Then
         BSTop.ControlContext.Reinit.value = True
      End If
      bReactionModelChanged = True
   End Sub

#End Region

#Region "Reaction Direction"
   Private Sub InitialiseCmbRxnDirection()
      With cmbRxnDirection
         ' The list items and style are set only during initialisation. The selection is reset to
         ' Forward on every call.
         If isInitialising Then
            'Add the list items
            .Items.Clear()
            .Items.Add("Forward")
            .Items.Add("Reverse")

            ' DropDownList means only Forward or Reverse can be chosen. Typed text is not
            ' accepted.
            .DropDownStyle = ComboBoxStyle.DropDownList
         End If
         'Set the default value to Forward
         .SelectedItem = "Forward"
      End With

   End Sub

#End Region

#Region "Variables"

#End Region

End Class
