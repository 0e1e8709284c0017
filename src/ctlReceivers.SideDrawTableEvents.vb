' Keeps the receivers control's side-draw table and the model's SDRec name set and SDRecv("name")
' variables in step. Row, column and delete events from either table (mSideDraws or mPotSideDraws)
' validate names, write edited values through ControlContext.resolve, set ReInit once, and then
' call Validate. isInitialising silences these handlers while the grid is refilled. RejectRow
' carries a rejected new-row name from ColumnChanging to RowChanged and RowDeleting.
' ACMValueChanged handles the reverse direction, rebuilding or validating the form when model
' variables change.
#Region "Imports"
Imports System.Data
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
#End Region

Partial Friend Class ctlReceivers
   Inherits ctlABSForm

#Region "Member Variables"
#End Region

#Region "Event Handlers"
   ''' <summary>
   ''' Acts only on an Add. It appends the new name to SDRec, copies the row's settings into the new
   ''' SDRecv entry, refills the grid and flags the model for reinitialisation.
   ''' </summary>
   Private Sub mSideDraws_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mSideDraws.RowChanged, mPotSideDraws.RowChanged
      Dim FeedList As Object, NewFeedList As Object
      Dim row As DataRow
      Dim sdName As String
      Dim stageval As Integer
      Dim phaseval As String
      Dim streamval As String
      Dim basisval As String
      Dim tempname As String
      Dim SDName2 As String
      Dim mode As String = CStr(ControlContext.configuration.value)

      ' A row whose name ColumnChanging rejected arrives here with RejectRow set and is ignored.
      If Not isInitialising AndAlso e.Action = DataRowAction.Add AndAlso Not RejectRow Then
         row = e.Row
         sdName = CStr(row("Name"))

         ' The set is rebuilt by copying every existing name into a fresh set and then adding the
         ' new one. The whole set is assigned back, so SDRec is never edited in place.
         FeedList = ControlContext.SDRec.value
         NewFeedList = ControlContext.NewStringSet
         For Each tempname In FeedList
            NewFeedList.addvalues(tempname)
         Next
         NewFeedList.addvalues(sdName)
         ControlContext.SDRec.value = NewFeedList

         ' For a row named D1 this gives SDRecv("D1"), the prefix used for every resolve below.
         SDName2 = "SDRecv(""" & sdName & """)"

         If mode <> "Pot" Then 'only produce stage equation if column is batch distillation
            ' Stage only exists outside pot mode, and there CInt requires the cell to hold a
            ' number.
            stageval = CInt(row("Stage"))

            ControlContext.resolve(SDName2).Stage.value = stageval
         End If

         phaseval = CStr(row("Phase"))
         ' An empty Phase, Basis or ProdStream leaves the model's current value untouched.
         If phaseval <> "" Then
            ControlContext.resolve(SDName2).Phase.value = phaseval
         End If

         If ControlContext.UseExternalStreams.value Then
            streamval = CStr(row("ProdStream"))
            If streamval <> "" Then
               ControlContext.resolve(SDName2).ProdStream.value = streamval
            End If
         End If

         basisval = CStr(row("Basis"))
         If basisval <> "" Then
            ControlContext.resolve(SDName2).FlowBasis.value = basisval
         End If

         ' Repopulate grid
         isInitialising = True
         ' With isInitialising set, the row and column events raised while the table is refilled
         ' return at once instead of writing back to the model.
         Me.PopulateSideDraws()
         isInitialising = False

         'Notify model of changes
         If Not ControlContext.ReInit.value Then
            ' ReInit is only set when it is false, so the notice is raised once until something
            ' clears it. In stand-alone mode the flag is set without raising the notice.
            ControlContext.ReInit.value = True

            If Not Utilities.IsStandAlone Then
               ControlContext.RaiseParameterChanged("ReInit")
            End If
         End If

         Validate()
      End If
   End Sub

   ''' <summary>
   ''' Checks Name edits before they are committed. An existing row that fails keeps its old name
   ''' and shows a warning. A new row that fails has its change aborted by the thrown exception.
   ''' </summary>
   Private Sub mSideDraws_ColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles mSideDraws.ColumnChanging, mPotSideDraws.ColumnChanging
      Dim oldName As String
      If Not isInitialising Then
         'New Row value in name field require a name change
         If e.Column.ColumnName = "Name" Then
            'existing row
            If (grdSideDraws.CurrentCell.RowNumber < SideDraws.Rows.Count) Then
               ' A current-cell index below Rows.Count means the edit is on a row already in the
               ' table, not the grid's new-entry row.
               Try
                  e.Row.BeginEdit()
                  oldName = CStr(e.Row("Name"))
                  newName = CStr(e.ProposedValue)
                  Utilities.ValidNameP(newName)
                  Utilities.NameUniqueP(newName, oldName, SideDraws)

                  ' Retyping the same name passes the checks but triggers no rename.
                  If newName <> oldName Then
                     ReallyRename(CStr(e.ProposedValue), oldName)
                  End If

                  RejectRow = False
                  newName = ""
                  e.Row.EndEdit()
               Catch Nm As BatchSepBadACMName
                  e.Row.CancelEdit()
                  e.Row.EndEdit()
                  ' Putting oldName back as the proposed value leaves the cell unchanged.
                  ' RejectRow stays false because the row itself is kept.
                  e.ProposedValue = oldName
                  newName = ""
                  RejectRow = False
                  BSTop.Warn(Nm.Message)
               Catch nu As BatchSepNonUniqueName
                  e.Row.CancelEdit()
                  e.Row.EndEdit()
                  e.ProposedValue = oldName
                  newName = ""
                  RejectRow = False
                  BSTop.Warn(nu.Message)
               End Try
            Else 'New rows (added thru model?)
               ' The exception aborts the column change. RejectRow makes RowChanged skip the add
               ' and the next RowDeleting return early.
               Try
                  Utilities.ValidNameP(CStr(e.ProposedValue))
                  Utilities.NameUniqueP(CStr(e.ProposedValue), "", SideDraws)
                  RejectRow = False
               Catch Nm As BatchSepBadACMName
                  RejectRow = True
                  BSTop.Warn(Nm.Message)
                  Throw New BatchSepApplicationException(Nm.Message)
               Catch nu As BatchSepNonUniqueName
                  RejectRow = True
                  BSTop.Warn(nu.Message)
                  Throw New BatchSepApplicationException(nu.Message)
               End Try
            End If
         End If
      End If
   End Sub

   ''' <summary>
   ''' Writes each committed Stage, Phase, Basis or ProdStream value to the matching SDRecv
   ''' attribute. A row without a name is only marked with errors.
   ''' </summary>
   Private Sub mSideDraws_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles mSideDraws.ColumnChanged, mPotSideDraws.ColumnChanged
      Dim SDNameVar As String
      Dim SDName As String

      If Not isInitialising Then

         ' If the column is null for this drawer - warn and reset
         If TypeOf e.Row("Name") Is System.DBNull Then
            e.Row.SetColumnError("Name", "Side draw name cannot be null")
            e.Row.RowError = "Name must be set for side draw"
            Exit Sub
         End If

         e.Row.ClearErrors()

         SDName = CStr(e.Row("Name"))

         Select Case e.Column.ColumnName
            ' Renames were already applied by ReallyRename while the value was changing.
            Case Is = "Name"

            Case Is = "Stage"
               ' Rows.Contains looks up by the table's primary key. A row not yet in the table is
               ' skipped here, and RowChanged writes its values when it is added.
               If SideDraws.Rows.Contains(SDName) Then
                  SDNameVar = "SDRecv(""" & SDName & """).Stage"
                  ' For example, Stage 5 on row D1 resolves SDRecv("D1").Stage and stores 5.
                  ControlContext.resolve(SDNameVar).value = CInt(e.ProposedValue)
                  'Notify model of changes
                  If Not ControlContext.ReInit.value Then
                     ControlContext.ReInit.value = True

                     If Not Utilities.IsStandAlone Then
                        ControlContext.RaiseParameterChanged("ReInit")
                     End If
                  End If
               End If

            Case Is = "Phase"
               If SideDraws.Rows.Contains(SDName) Then
                  SDNameVar = "SDRecv(""" & SDName & """).Phase"
                  ControlContext.resolve(SDNameVar).value = e.ProposedValue
                  'Notify model of changes
                  If Not ControlContext.ReInit.value Then
                     ControlContext.ReInit.value = True

                     If Not Utilities.IsStandAlone Then
                        ControlContext.RaiseParameterChanged("ReInit")
                     End If
                  End If
               End If

            Case Is = "Basis"
               If SideDraws.Rows.Contains(SDName) Then
                  SDNameVar = "SDRecv(""" & SDName & """).FlowBasis"
                  ControlContext.resolve(SDNameVar).value = e.ProposedValue
                  'Notify model of changes
                  If Not ControlContext.ReInit.value Then
                     ControlContext.ReInit.value = True

                     If Not Utilities.IsStandAlone Then
                        ControlContext.RaiseParameterChanged("ReInit")
                     End If
                  End If
               End If

            Case Is = "ProdStream"
               ' Like RowChanged, ProdStream is ignored unless external streams are in use.
               If ControlContext.UseExternalStreams.value Then
                  If SideDraws.Rows.Contains(SDName) Then
                     SDNameVar = "SDRecv(""" & SDName & """).ProdStream"
                     ControlContext.resolve(SDNameVar).value = e.ProposedValue
                     'Notify model of changes
                     If Not ControlContext.ReInit.value Then
                        ControlContext.ReInit.value = True

                        If Not Utilities.IsStandAlone Then
                           ControlContext.RaiseParameterChanged("ReInit")
                        End If
                     End If
                  End If
               End If
         End Select
         Validate()
      End If
   End Sub

   ''' <summary>
   ''' When RejectRow is set, the flag is cleared and the deletion is not passed to ReallyDeleteRow,
   ''' and Validate is skipped. Otherwise an actual Delete action removes the side draw through
   ''' ReallyDeleteRow.
   ''' </summary>
   Private Sub mSideDraws_RowDeleting(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mSideDraws.RowDeleting, mPotSideDraws.RowDeleting
      If RejectRow Then
         RejectRow = False
         Exit Sub
      Else
         If e.Action = DataRowAction.Delete Then
            ReallyDeleteRow(e.Row)
         End If
      End If
      Me.Validate()
   End Sub

   ''' <summary>
   ''' Mirrors the grid's Enabled state through Utilities.EnableGrid. The cast requires the sender
   ''' to be a DataGrid.
   ''' </summary>
   Private Sub grdSideDraws_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSideDraws.EnabledChanged
      Dim TheGrid As DataGrid
      TheGrid = CType(sender, System.Windows.Forms.DataGrid)
      If TheGrid.Enabled Then
         Utilities.EnableGrid(TheGrid, True)
      Else
         Utilities.EnableGrid(TheGrid, False)
      End If
   End Sub
#End Region


   ''' <summary>
   ''' Skips any name containing _OP( or _TIME(, in any letter case. The Select matches exact names.
   ''' The FlowBasis suffix and DistRecvStream checks run afterwards, even when a case has already
   ''' matched.
   ''' </summary>
   Public Overrides Sub ACMValueChanged(ByVal var As String)
      Dim configName As String
      Dim configMode As String
      If Not (var.ToUpper.Contains("_OP(") Or var.ToUpper.Contains("_TIME(")) Then
         Select Case var
            Case Is = "SDRec"
               SetChangeHandler(var)

            Case Is = ACMValidAtt
               ValidAttHandler(var)

            Case Is = "NStage" 'To add / delete feed list columns in grid if stages changes
               InitialiseFields()
               Validate()

            Case Is = "ValidPhases"

               InitialiseFields()
               Validate()

            Case Is = "Configuration"
               ' configName holds the valid phase set and configMode the configuration.
               configName = CStr(ControlContext.ValidPhases.value)
               configMode = CStr(ControlContext.Configuration.value)
               If Utilities.IsStandAlone Then
                  ' Outside batch distillation, and only in stand-alone mode, the pot receivers'
                  ' Stage and Phase are reset. "Vapor-Liquid-Liquid", for example, resets Liquid1,
                  ' Liquid2 and, since it contains "Vapor", PotVaporProduct: six resets in all.
                  If configMode <> "Batch distillation column" Then
                     If configName = "Vapor-Liquid-Liquid" Or configName = "Vapor-LiquidFreeWater" Then
                        ControlContext.SDRecv("PotLiquid1Product").Stage.reset("value")
                        ControlContext.SDRecv("PotLiquid1Product").Phase.reset("value")
                        ControlContext.SDRecv("PotLiquid2Product").Stage.reset("value")
                        ControlContext.SDRecv("PotLiquid2Product").Phase.reset("value")
                     Else
                        ControlContext.SDRecv("PotLiquidProduct").Stage.reset("value")
                        ControlContext.SDRecv("PotLiquidProduct").Phase.reset("value")
                     End If
                     If configName.Contains("Vapor") Then
                        ControlContext.SDRecv("PotVaporProduct").Stage.reset("value")
                        ControlContext.SDRecv("PotVaporProduct").Phase.reset("value")
                     End If
                  End If
               End If
               ' The side-draw table belongs to the configuration, so it is rebuilt as for NStage.
               InitialiseFields()
               Validate()

         End Select

         ' Catches per-draw names such as SDRecv("D1").FlowBasis.
         If var.EndsWith("FlowBasis") Then
            FlowBasisHandler(var)
         End If
         If var.Contains("DistRecvStream") Then
            Validate()
         End If
      End If
   End Sub

End Class
