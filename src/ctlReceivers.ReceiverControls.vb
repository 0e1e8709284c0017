' Keeps the receivers property sheet in step with the model in ControlContext: it enables or
' disables each receiver-count label and spinner, and it commits changes to the total receiver
' count. EnableReceivers rebuilds the whole enabled state from the condenser type, the phase set,
' the reflux-drum options and the configuration, using a second column of "...2" inputs when a
' second condenser exists. An edit to nudNReceivers may only set the shared flag nRecChanged. The
' commit (SetReceiverMaxima, Utils.NumberUpdate, Validate, and optionally a DistRecvs reset plus
' PopulateDistProducts) then runs on Enter, Validated or Leave, when the sheet is hidden, or
' before any per-receiver spinner is used, and it always clears the flag. isInitialising
' suppresses most stores while the sheet is being populated.
#Region "Imports"
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinChart

Imports SharedCode
Imports SourceGrid2
Imports RDGenerics
Imports RefluxDesignInterface
Imports SharedClasses.Extractor
Imports CrudeDataLibrary

#End Region

Partial Friend Class ctlReceivers
    Inherits BatchSep.ctlABSForm

#Region " Private declarations "

#End Region

#Region " Controls "

#End Region

#Region " Property Sheet Adding"

    ''' <summary>
    ''' Regex.IsMatch is a substring test, so a condenser type such as "with 2nd condenser" also
    ''' counts as two condensers. If validphases matches neither phase case, the controls in that
    ''' Select keep whatever state they had before.
    ''' </summary>
    Private Sub EnableReceivers()

        ' The boss method to enable/disable receivers according to options

        ' Number of receivers
        If Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "2nd condenser") Then
            ' Two condensers: each phase case switches the first-condenser spinner and its "...2"
            ' twin together.
            lblCondenser2.Enabled = True
            Select Case ControlContext.validphases.value
                Case "Vapor-Liquid"
                    lblLiquidReceiver.Enabled = True
                    nudLiquidReceiver.Enabled = True
                    nudLiquidReceiver2.Enabled = True
                    lblLiquid1Receiver.Enabled = False
                    nudLiquid1Receiver.Enabled = False
                    nudLiquid1receiver2.Enabled = False
                    lblLiquid2Receiver.Enabled = False
                    nudLiquid2Receiver.Enabled = False
                    nudLiquid2Receiver2.Enabled = False
                    lblVaporReceiver.Enabled = False
                    nudVaporReceiver.Enabled = False
                    nudVaporReceiver2.Enabled = False
                Case "Vapor-Liquid-Liquid", "Vapor-Liquid-LiquidCondenser", "Vapor-Liquid-FreeWater", "Vapor-Liquid-FreeWaterCondenser"
                    lblLiquidReceiver.Enabled = False
                    nudLiquidReceiver.Enabled = False
                    nudLiquidReceiver2.Enabled = False
                    lblLiquid1Receiver.Enabled = True
                    nudLiquid1Receiver.Enabled = True
                    nudLiquid1receiver2.Enabled = True
                    lblLiquid2Receiver.Enabled = True
                    nudLiquid2Receiver.Enabled = True
                    nudLiquid2Receiver2.Enabled = True
                    lblVaporReceiver.Enabled = False
                    nudVaporReceiver.Enabled = False
                    nudVaporReceiver2.Enabled = False
            End Select

            ' This runs after the Select, so it overrides the vapor settings made there. A partial
            ' second condenser enables only the second-column vapor spinner and leaves the
            ' first-column one disabled.
            If ControlContext.Condenser2(1).CondenserType.value = "Partial" Then
                lblVaporReceiver.Enabled = True
                nudVaporReceiver.Enabled = False
                nudVaporReceiver2.Enabled = True
            End If
        Else
            ' One condenser: every second-column spinner is disabled whatever the phase set.
            lblCondenser2.Enabled = False
            nudLiquidReceiver2.Enabled = False
            nudLiquid1receiver2.Enabled = False
            nudLiquid2Receiver2.Enabled = False
            nudVaporReceiver2.Enabled = False
            Select Case ControlContext.validphases.value
                Case "Vapor-Liquid"
                    lblLiquidReceiver.Enabled = True
                    nudLiquidReceiver.Enabled = True
                    lblLiquid1Receiver.Enabled = False
                    nudLiquid1Receiver.Enabled = False
                    lblLiquid2Receiver.Enabled = False
                    nudLiquid2Receiver.Enabled = False
                    lblVaporReceiver.Enabled = False
                    nudVaporReceiver.Enabled = False
                Case "Vapor-Liquid-Liquid", "Vapor-Liquid-LiquidCondenser", "Vapor-Liquid-FreeWater", "Vapor-Liquid-FreeWaterCondenser"
                    lblLiquidReceiver.Enabled = False
                    nudLiquidReceiver.Enabled = False
                    lblLiquid1Receiver.Enabled = True
                    nudLiquid1Receiver.Enabled = True
                    lblLiquid2Receiver.Enabled = True
                    nudLiquid2Receiver.Enabled = True
                    lblVaporReceiver.Enabled = False
                    nudVaporReceiver.Enabled = False
            End Select

            ' A partial single condenser overrides the Select above and enables the first-column
            ' vapor receiver.
            If ControlContext.Condenser.CondenserType.value = "Partial" Then
                lblVaporReceiver.Enabled = True
                nudVaporReceiver.Enabled = True
            End If
        End If

        ' Is there a reflux/dump?
        If Regex.IsMatch(ControlContext.RefluxDrum.value, "Yes") Then
            chkRefluxDumpPresent.Enabled = True
            ' Number of L2/dump receivers
        Else
            ' Forcing HaveRefluxDumpRecv to "No" here means the test below takes its Else branch
            ' and disables all dump inputs, so this must stay ahead of that test.
            ControlContext.HaveRefluxDumpRecv.Value = "No"
            chkRefluxDumpPresent.Enabled = False
            lblDumpReceiver.Enabled = False
            nudRefluxDumpReceiver.Enabled = False
            lbldumpl1receiver.Enabled = False
            nudL1RefluxDumpReceiver.Enabled = False
            lbldumpl2receiver.Enabled = False
            nudL2RefluxDumpReceiver.Enabled = False
        End If

        ' The dump spinners use the same phase split as the receivers above. Vapor-Liquid gets one
        ' dump count, and every two-liquid variant gets separate L1 and L2 counts.
        If Regex.IsMatch(ControlContext.HaveRefluxDumpRecv.Value, "Yes") Then
            Select Case ControlContext.validphases.value
                Case "Vapor-Liquid"
                    lblDumpReceiver.Enabled = True
                    nudRefluxDumpReceiver.Enabled = True
                    lbldumpl1receiver.Enabled = False
                    nudL1RefluxDumpReceiver.Enabled = False
                    lbldumpl2receiver.Enabled = False
                    nudL2RefluxDumpReceiver.Enabled = False
                Case "Vapor-Liquid-Liquid", "Vapor-Liquid-LiquidCondenser", "Vapor-Liquid-FreeWater", "Vapor-Liquid-FreeWaterCondenser"
                    lblDumpReceiver.Enabled = False
                    nudRefluxDumpReceiver.Enabled = False
                    lbldumpl1receiver.Enabled = True
                    nudL1RefluxDumpReceiver.Enabled = True
                    lbldumpl2receiver.Enabled = True
                    nudL2RefluxDumpReceiver.Enabled = True
            End Select
        Else
            lblDumpReceiver.Enabled = False
            nudRefluxDumpReceiver.Enabled = False
            lbldumpl1receiver.Enabled = False
            nudL1RefluxDumpReceiver.Enabled = False
            lbldumpl2receiver.Enabled = False
            nudL2RefluxDumpReceiver.Enabled = False
        End If

        ' A Pot configuration disables the whole distillate tab page.
        If (ControlContext.Configuration.value = "Pot") Then
            tpgDistillate.Enabled = False
        Else
            tpgDistillate.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' When the sheet is hidden, any receiver-count change still pending is committed, so leaving
    ''' the sheet without a Leave or Validated event does not lose it. The ControlContext check
    ''' skips this when no model is attached.
    ''' </summary>
    Private Sub ctlReceivers_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        ' Update off-sheet changes to distillate draw product count

        If Not CType(sender, ctlABSForm).Visible Then
            If ControlContext IsNot Nothing Then
                If nRecChanged Then
                    SetReceiverMaxima(nudNReceivers.Value)
                    Utils.NumberUpdate(nudNReceivers, "", False, False)
                    Me.Validate()
                    nRecChanged = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The maxima update at once. With external streams, and when not inside PopulateDistProducts,
    ''' the count is stored, the distillate receivers are reset and the product grid is rebuilt
    ''' straight away. Otherwise only nRecChanged is set and a later event does the commit. "And"
    ''' does not short-circuit, so UseExternalStreams is read even while bInPopulateDistProducts is
    ''' set.
    ''' </summary>
    Private Sub nudNReceivers_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNReceivers.ValueChanged
        If Not isInitialising Then
            Dim nud As NumericUpDown = sender
            Call SetReceiverMaxima(nud.Value)
            nud.Focus()

            If Not bInPopulateDistProducts And ControlContext.UseExternalStreams.value Then
                Utils.NumberUpdate(nud, "", False, False)
                ControlContext.DistRecvs.Reset("value")
                Call PopulateDistProducts()
                Me.Validate()
                nRecChanged = False
            Else
                nRecChanged = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commits a deferred count change. Unlike ValueChanged, NumberUpdate runs before the
    ''' external-stream test, so the count is stored even when the product grid is not rebuilt.
    ''' </summary>
    Private Sub nudNReceivers_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNReceivers.Validated
        If Not isInitialising Then

            Dim nud As NumericUpDown = sender

            If nRecChanged Then
                SetReceiverMaxima(nud.Value)
                Utils.NumberUpdate(nud, "", False, False)
                If Not bInPopulateDistProducts And ControlContext.UseExternalStreams.value Then
                    ControlContext.DistRecvs.Reset("value")
                    Call PopulateDistProducts()
                End If
                Me.Validate()
                nRecChanged = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Return commits a pending count the same way as Validated, but without the isInitialising
    ''' check. The key is marked handled whether or not anything was pending.
    ''' </summary>
    Private Sub nudNReceivers_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudNReceivers.KeyPress
        Dim nud As NumericUpDown = sender
        If (e.KeyChar = vbCr) Then
            If nRecChanged Then
                SetReceiverMaxima(nud.Value)
                Utils.NumberUpdate(nud, "", False, False)
                If Not bInPopulateDistProducts And ControlContext.UseExternalStreams.value Then
                    ControlContext.DistRecvs.Reset("value")
                    Call PopulateDistProducts()
                End If
                Me.Validate()
                nRecChanged = False
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows this control's help text while it has focus; Leave clears it.
    ''' </summary>
    Private Sub nudNReceivers_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNReceivers.Enter
        BSTop.ShowDescription(CType(sender, Control))
    End Sub

    ''' <summary>
    ''' Same commit as Validated, but Validate runs before the DistRecvs reset and grid rebuild. The
    ''' help text is cleared even when nothing was pending.
    ''' </summary>
    Private Sub nudNReceivers_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNReceivers.Leave
        Dim nud As NumericUpDown = sender
        If nRecChanged Then
            SetReceiverMaxima(nud.Value)
            Utils.NumberUpdate(nud, "", False, False)
            Me.Validate()
            If Not bInPopulateDistProducts And ControlContext.UseExternalStreams.value Then
                ControlContext.DistRecvs.Reset("value")
                PopulateDistProducts()
            End If
            nRecChanged = False
        End If
        BSTop.ClearHelp()
    End Sub

    ''' <summary>
    ''' A checked box is stored only outside initialisation, but an unchecked box is always stored.
    ''' The enable logic repeats the dump block of EnableReceivers so the two stay consistent.
    ''' </summary>
    Private Sub chkRefluxDumpPresent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRefluxDumpPresent.CheckedChanged
        Dim chk As CheckBox = sender
        If chk.Checked Then
            If Not isInitialising Then Call Utils.BooleanUpdate(chk, True)
            Select Case ControlContext.validphases.value
                Case "Vapor-Liquid"
                    lblDumpReceiver.Enabled = True
                    nudRefluxDumpReceiver.Enabled = True
                    lbldumpl1receiver.Enabled = False
                    nudL1RefluxDumpReceiver.Enabled = False
                    lbldumpl2receiver.Enabled = False
                    nudL2RefluxDumpReceiver.Enabled = False
                Case "Vapor-Liquid-Liquid", "Vapor-Liquid-LiquidCondenser", "Vapor-Liquid-FreeWater", "Vapor-Liquid-FreeWaterCondenser"
                    lblDumpReceiver.Enabled = False
                    nudRefluxDumpReceiver.Enabled = False
                    lbldumpl1receiver.Enabled = True
                    nudL1RefluxDumpReceiver.Enabled = True
                    lbldumpl2receiver.Enabled = True
                    nudL2RefluxDumpReceiver.Enabled = True
            End Select
        Else
            Call Utils.BooleanUpdate(chk, True)
            lblDumpReceiver.Enabled = False
            nudRefluxDumpReceiver.Enabled = False
            lbldumpl1receiver.Enabled = False
            nudL1RefluxDumpReceiver.Enabled = False
            lbldumpl2receiver.Enabled = False
            nudL2RefluxDumpReceiver.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Any column edit in the distillate product table runs form validation, except during
    ''' population.
    ''' </summary>
    Private Sub grdDistProducts_TableColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdDistProducts.TableColumnChanged
        If Not isInitialising Then Validate()
    End Sub

    ''' <summary>
    ''' Row additions and changes in the product table likewise run validation outside population.
    ''' </summary>
    Private Sub grdDistProducts_TableRowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles grdDistProducts.TableRowChanged
        If Not isInitialising Then Validate()
    End Sub


#Region "Generic Receiver receiver control event handlers"

    ''' <summary>
    ''' Shared by the per-receiver spinners. A pending total-count change is stored first, so
    ''' UpdateReceiver always works against the committed count.
    ''' </summary>
    Private Sub nud_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Value changed event handler for receiver nud's
        If Not isInitialising Then
            If nRecChanged Then
                Utils.NumberUpdate(nudNReceivers, "", False, False)
                nRecChanged = False
            End If
            UpdateReceiver(sender)
        End If
    End Sub

    ''' <summary>
    ''' Return flushes any pending count, applies this spinner's value and consumes the key.
    ''' </summary>
    Private Sub nud_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Key press event handler for receiver nud's
        If (e.KeyChar = vbCr) Then
            If nRecChanged Then
                Utils.NumberUpdate(nudNReceivers, "", False, False)
                nRecChanged = False
            End If
            UpdateReceiver(sender)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Entering a receiver spinner flushes a pending count before showing that spinner's help.
    ''' </summary>
    Private Sub nud_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Enter event handler for receiver nud's

        If Not isInitialising And nRecChanged Then
            Utils.NumberUpdate(nudNReceivers, "", False, False)
            nRecChanged = False
        End If
        BSTop.ShowDescription(sender)
    End Sub

    ''' <summary>
    ''' If the count spinner no longer matches the stored NDistRecv, validation is run on the count
    ''' spinner before this receiver spinner is used.
    ''' </summary>
    Private Sub nud_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If nudNReceivers.Value <> ControlContext.NDistRecv.value Then nudNReceivers.Validate()
    End Sub

#End Region


#End Region

End Class
