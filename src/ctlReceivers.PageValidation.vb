' Validates the distillate and side-draw tab pages of the receivers form and reports problems
' through ErrProvider and AppendMsg. Each page's Validated handler starts from the page's earlier
' validity as returned by Utils.PageValidP. It raises PageValidChanged only when the new result
' differs from that. ValidateSideDraws marks errors on the rows of the SideDraws table, and the
' side-draw handler derives page validity from those row errors. SetReceiverMaxima and
' UpdateReceiver keep the receiver number controls within range, and UpdateReceiver reruns the
' distillate check after each change.
Imports Infragistics.Win.UltraWinGrid
Imports System.Text.RegularExpressions

Partial Friend Class ctlReceivers
    Inherits ctlABSForm

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Checks each enabled receiver number against the distillate receiver count NDistRecv, then
    ''' checks stream assignments when external streams are used; lbPageValid only moves from True
    ''' to False, so any single failure makes the page invalid.
    ''' </summary>
    Private Sub tpgDistillate_Validated(sender As Object, e As EventArgs) Handles tpgDistillate.Validated

        Dim lnNDistRec As Integer
        Dim lbPageValid As Boolean = True

        Dim lbPreviouslyValid As Boolean
        ' The old validity is read before any check so the comparison at the end reflects only
        ' this run.
        lbPreviouslyValid = Utils.PageValidP(sender)
        lnNDistRec = ControlContext.NDistRecv.value

        Dim lnReceiver As Integer
        Dim lsMsg As String

        ' The number is read from the context value that the control's Tag resolves to, not from
        ' the control's own Value; a disabled control has its label error cleared so an earlier
        ' message does not linger.
        If nudLiquidReceiver.Enabled Then
            lnReceiver = ControlContext.resolve(nudLiquidReceiver.Tag).value
            ' The test is strictly greater: with NDistRecv = 3, receiver 3 passes and receiver 4
            ' fails with "Liquid receiver 4 greater than total available".
            If lnReceiver > lnNDistRec Then
                lbPageValid = False
                lsMsg = "Liquid receiver " & lnReceiver & " greater than total available"
                ErrProvider.SetError(lblLiquidReceiver, lsMsg)
                AppendMsg(lsMsg)
            Else
                ErrProvider.SetError(lblLiquidReceiver, "")
            End If
        Else
            ErrProvider.SetError(lblLiquidReceiver, "")
        End If

        If nudLiquid1Receiver.Enabled Then
            lnReceiver = ControlContext.resolve(nudLiquid1Receiver.Tag).value
            If lnReceiver > lnNDistRec Then
                lbPageValid = False
                lsMsg = "Liquid1 receiver " & lnReceiver & " greater than total available"
                ErrProvider.SetError(lblLiquid1Receiver, lsMsg)
                AppendMsg(lsMsg)
            Else
                ErrProvider.SetError(lblLiquid1Receiver, "")
            End If
        Else
            ErrProvider.SetError(lblLiquid1Receiver, "")
        End If

        If nudLiquid2Receiver.Enabled Then
            lnReceiver = ControlContext.resolve(nudLiquid2Receiver.Tag).value
            If lnReceiver > lnNDistRec Then
                lbPageValid = False
                lsMsg = "Liquid2 receiver " & lnReceiver & " greater than total available"
                ErrProvider.SetError(lblLiquid2Receiver, lsMsg)
                AppendMsg(lsMsg)
            Else
                ErrProvider.SetError(lblLiquid2Receiver, "")
            End If
        Else
            ErrProvider.SetError(lblLiquid2Receiver, "")
        End If

        If nudVaporReceiver.Enabled Then
            lnReceiver = ControlContext.resolve(nudVaporReceiver.Tag).value
            If lnReceiver > lnNDistRec Then
                lbPageValid = False
                lsMsg = "Vapor receiver " & lnReceiver & " greater than total available"
                ErrProvider.SetError(lblVaporReceiver, lsMsg)
                AppendMsg(lsMsg)
            Else
                ErrProvider.SetError(lblVaporReceiver, "")
            End If
        Else
            ErrProvider.SetError(lblVaporReceiver, "")
        End If

        ' IsMatch does a case-sensitive substring search, so any condenser type containing "2nd
        ' condenser" enables the second set of receiver checks.
        If Regex.IsMatch(CStr(ControlContext.Condenser.CondenserType.value), "2nd condenser") Then
            If nudLiquidReceiver2.Enabled Then
                lnReceiver = ControlContext.resolve(nudLiquidReceiver2.Tag).value
                If lnReceiver > lnNDistRec Then
                    lbPageValid = False
                    lsMsg = "Liquid receiver " & lnReceiver & " greater than total available"
                    ' The second-condenser checks write to the same labels as the first set, so
                    ' each label shows the later check's result, while lbPageValid and the
                    ' appended messages keep any failure from the first set.
                    ErrProvider.SetError(lblLiquidReceiver, lsMsg)
                    AppendMsg(lsMsg)
                Else
                    ErrProvider.SetError(lblLiquidReceiver, "")
                End If
            Else
                ErrProvider.SetError(lblLiquidReceiver, "")
            End If

            If nudLiquid1receiver2.Enabled Then
                lnReceiver = ControlContext.resolve(nudLiquid1receiver2.Tag).value
                If lnReceiver > lnNDistRec Then
                    lbPageValid = False
                    lsMsg = "Liquid1 receiver " & lnReceiver & " greater than total available"
                    ErrProvider.SetError(lblLiquid1Receiver, lsMsg)
                    AppendMsg(lsMsg)
                Else
                    ErrProvider.SetError(lblLiquid1Receiver, "")
                End If
            Else
                ErrProvider.SetError(lblLiquid1Receiver, "")
            End If

            If nudLiquid2Receiver2.Enabled Then
                lnReceiver = ControlContext.resolve(nudLiquid2Receiver2.Tag).value
                If lnReceiver > lnNDistRec Then
                    lbPageValid = False
                    lsMsg = "Liquid2 receiver " & lnReceiver & " greater than total available"
                    ErrProvider.SetError(lblLiquid2Receiver, lsMsg)
                    AppendMsg(lsMsg)
                Else
                    ErrProvider.SetError(lblLiquid2Receiver, "")
                End If
            Else
                ErrProvider.SetError(lblLiquid2Receiver, "")
            End If

            If nudVaporReceiver2.Enabled Then
                lnReceiver = ControlContext.resolve(nudVaporReceiver2.Tag).value
                If lnReceiver > lnNDistRec Then
                    lbPageValid = False
                    lsMsg = "Vapor receiver " & lnReceiver & " greater than total available"
                    ErrProvider.SetError(lblVaporReceiver, lsMsg)
                    AppendMsg(lsMsg)
                Else
                    ErrProvider.SetError(lblVaporReceiver, "")
                End If
            Else
                ErrProvider.SetError(lblVaporReceiver, "")
            End If
        End If

        Dim lbUseExtStreams As Boolean = ControlContext.UseExternalStreams.value
        Dim li As Integer
        Dim lbAssigned As Boolean
        Dim lbValidDistillate As Boolean
        Dim lsReceiver As String
        Dim lsDistillate As String
        ' Stream assignments are checked only when external streams are in use; otherwise
        ' grpDistProducts keeps whatever error it already had.
        If lbUseExtStreams Then
            ' First check to see if all distillate receivers are assigned to a stream
            lbAssigned = True
            lbValidDistillate = False
            ' The scan stops at the first receiver with no stream or with a stream not in Out_D's
            ' connection set, so lbAssigned and lbValidDistillate describe that receiver.
            For li = 1 To ControlContext.NDistRecv.value
                lsReceiver = ControlContext.DistRecvStream(li).value
                If lsReceiver = "" Then
                    lbAssigned = False
                    Exit For
                Else
                    lbValidDistillate = False
                    ' The inner scan has no early exit, but the flag is only ever set to True, so
                    ' the result matches a stop at the first match.
                    For Each lsDistillate In ControlContext.Out_D.ConnectionSet.value
                        If lsReceiver = lsDistillate Then
                            lbValidDistillate = True
                        End If
                    Next lsDistillate
                    If Not lbValidDistillate Then Exit For
                End If
            Next li
            ' An unassigned receiver takes precedence over an invalid stream, so only one of the
            ' two messages is shown.
            If Not lbAssigned Then
                lbPageValid = False
                lsMsg = "A distillate stream must be assigned to each distillate receiver."
                ErrProvider.SetError(grpDistProducts, lsMsg)
                AppendMsg(lsMsg)
            ElseIf Not lbValidDistillate Then
                lbPageValid = False
                lsMsg = "Streams assigned to one or more distillate receivers are not valid."
                ErrProvider.SetError(grpDistProducts, lsMsg)
                AppendMsg(lsMsg)
            Else
                ErrProvider.SetError(grpDistProducts, "")
            End If
        End If

        ' Raising the event only on a change keeps listeners from hearing repeated results that
        ' are the same.
        If lbPageValid <> lbPreviouslyValid Then
            RaiseEvent PageValidChanged(sender, lbPageValid)
        End If

    End Sub

    ''' <summary>
    ''' Side-draw validity comes from the row errors set by ValidateSideDraws, plus a count check
    ''' when external streams are used.
    ''' </summary>
    Private Sub tpgSideDraws_Validated(sender As Object, e As EventArgs) Handles tpgSideDraws.Validated

        Dim lbPageValid As Boolean = True

        Dim lsMsg As String

        Dim lbPreviouslyValid As Boolean
        lbPreviouslyValid = Utils.PageValidP(sender)

        ValidateSideDraws()

        ' HasErrors is True when any row still has an error after ValidateSideDraws has cleared
        ' and rechecked every row.
        If SideDraws.HasErrors Then
            lbPageValid = False
        Else
            lbPageValid = True
        End If

        If ControlContext.UseExternalStreams.value Then
            ' This compares counts only: with two side products and one side-draw receiver, the
            ' page fails even if every row is valid.
            If ControlContext.SDRec.value.count < ControlContext.Out_SD.connectionset.value.count Then
                lbPageValid = False
                lsMsg = "At least one side draw receiver must be specified for each Side Product"
                ErrProvider.SetError(pnlSideDraws, lsMsg)
                AppendMsg(lsMsg)
            Else
                ErrProvider.SetError(pnlSideDraws, "")
            End If
        End If

        If lbPageValid <> lbPreviouslyValid Then
            RaiseEvent PageValidChanged(sender, lbPageValid)
        End If

    End Sub

    ''' <summary>
    ''' Marks column and row errors on each SideDraws row; it returns nothing, so callers read the
    ''' result through the table's HasErrors.
    ''' </summary>
    Private Sub ValidateSideDraws()

        Dim lbCheckProdStream As Object
        Dim lsConfigType As Object
        Dim lnNStages As Integer
        Dim lsValidPhases As String
        lbCheckProdStream = ControlContext.UseExternalStreams.value
        lsConfigType = ControlContext.configuration.value
        lnNStages = ControlContext.NStageAct.value
        lsValidPhases = ControlContext.ValidPhases.value

        For Each lrRow As DataRow In SideDraws.Rows
            ' Errors from the previous run are cleared first, so a row that is now correct shows
            ' no stale marks.
            lrRow.ClearErrors()
            Dim lsPhase As String

            Dim lnStage As Integer

            ' Stage and phase rules apply only to the batch distillation column configuration;
            ' other configurations skip both checks.
            If lsConfigType = "Batch distillation column" Then
                lnStage = lrRow.Item("Stage")
                lsPhase = lrRow.Item("Phase")
                ' A stage equal to NStageAct is accepted; only larger numbers are flagged.
                If lnStage > lnNStages Then
                    lrRow.SetColumnError("Stage", "Invalid stage")
                End If
                ' Single-liquid phase sets reject "Liquid 1" and "Liquid 2", two-liquid sets
                ' reject "Liquid", and Liquid-Only rejects anything but "Liquid"; any other
                ' ValidPhases value adds no phase check.
                Select Case lsValidPhases
                    Case "Vapor-Liquid", "Vapor-Liquid-LiquidCondenser", "Vapor-Liquid-FreeWaterCondenser"
                        If lsPhase = "Liquid 1" Or lsPhase = "Liquid 2" Then
                            lrRow.SetColumnError("Phase", "Invalid phase")
                        End If
                    Case "Vapor-Liquid-Liquid", "Vapor-Liquid-FreeWater"
                        If lsPhase = "Liquid" Then
                            lrRow.SetColumnError("Phase", "Invalid phase")
                        End If
                    Case "Liquid-Only"
                        If Not lsPhase = "Liquid" Then
                            lrRow.SetColumnError("Phase", "Invalid phase")
                        End If
                End Select
            End If

            ' A product stream must be non-empty and must match an entry in Out_SD's connection
            ' set; the loop stops at the first match.
            If lbCheckProdStream Then
                Dim lsStream As String
                Dim lsProductStream As String
                Dim lbValid As Object

                lsStream = lrRow.Item("ProdStream")
                If lsStream = "" Then
                    lrRow.SetColumnError("ProdStream", "Product stream not specified")
                Else
                    lbValid = False
                    For Each lsProductStream In ControlContext.Out_SD.ConnectionSet.value
                        If lsStream = lsProductStream Then
                            lbValid = True
                            Exit For
                        End If
                    Next
                    If Not lbValid Then
                        lrRow.SetColumnError("ProdStream", "Invalid product stream")
                    End If
                End If
            End If
            ' A row-level message is set as well, so the row is flagged even when only one column
            ' has an error.
            If lrRow.HasErrors Then
                lrRow.RowError = "Errors in row"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies one upper limit to all eight receiver controls, including the second-condenser set;
    ''' the WinForms NumericUpDown clamps a Value above a new Maximum down to it.
    ''' </summary>
    Private Sub SetReceiverMaxima(ByVal maxVal As Integer)
        nudLiquidReceiver.Maximum = maxVal
        nudLiquid1Receiver.Maximum = maxVal
        nudLiquid2Receiver.Maximum = maxVal
        nudVaporReceiver.Maximum = maxVal
        nudLiquidReceiver2.Maximum = maxVal
        nudLiquid1receiver2.Maximum = maxVal
        nudLiquid2Receiver2.Maximum = maxVal
        nudVaporReceiver2.Maximum = maxVal

        ' Validate is called only after every maximum has been set, so each control is checked
        ' against the new limit.
        nudLiquidReceiver.Validate()
        nudLiquid1Receiver.Validate()
        nudLiquid2Receiver.Validate()
        nudVaporReceiver.Validate()
        nudLiquidReceiver2.Validate()
        nudLiquid1receiver2.Validate()
        nudLiquid2Receiver2.Validate()
        nudVaporReceiver2.Validate()
    End Sub

    ''' <summary>
    ''' Clamps one receiver control to its Maximum, passes it to Utils.NumberUpdate, and then
    ''' repeats the distillate page check.
    ''' </summary>
    Private Sub UpdateReceiver(nud As NumericUpDown)
        Dim e As New System.EventArgs
        Dim val As Integer
        Dim limitVal As Integer

        val = Convert.ToInt32(nud.Value)
        limitVal = Convert.ToInt32(nud.Maximum)
        ' For example, Value 5 with Maximum 3 is set to 3 before the update is passed on.
        If val > limitVal Then
            nud.Value = limitVal
        End If
        Utils.NumberUpdate(nud, "", False, False)
        ' The distillate tab page is passed as sender, so PageValidP and PageValidChanged refer to
        ' that page and not to the changed control.
        tpgDistillate_Validated(tpgDistillate, e)

    End Sub
End Class
