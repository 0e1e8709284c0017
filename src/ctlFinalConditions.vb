Imports RxnXML

''' <summary>
''' Settings panel for what happens at the end of a run to the reflux drum, the tray/packing
''' contents and the pot. Choosing "Dump to Distillate Receiver" in a combo enables the matching
''' receiver number. "Leave in place &amp; recycle" is rejected when the initial condition is
''' "Empty".
''' </summary>
Friend Class ctlFinalConditions
    Inherits ctlABSForm

    Public Shadows Event ValidChanged(ByVal sender As UserControl)
    ''' <summary>
    ''' Raised only when the page's validity differs from the state Utils.PageValidP reported before
    ''' the current check.
    ''' </summary>
    Public Event PageValidChanged(ByVal sender As TabPage, ByVal state As Boolean)

    Public Sub New()
        MyBase.New()

        '**************************************
        '
        '           INITIALISATION
        '
        '**************************************
        'I'm initialising so set the variable to TRUE
        isInitialising = True

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'No longer initialising so set the variable to FALSE
        isInitialising = False
    End Sub

    '**************************************
    '
    '           INITIALISATION
    '
    '**************************************
    Public Overrides Sub InitialiseFields()
        ' Stays True while controls are loaded, so change handlers fired by InitialiseCombo,
        ' InitialiseNud, Maximum changes or item removal do not write back to variables or
        ' validate. It is reset before the final Validate so that call runs in full.
        isInitialising = True
        Dim iNDistRecv As Integer
        Dim sEquipType As String = ControlContext.Configuration.value

        'Call base class control's
        MyBase.InitialiseFields()

        'Ensure that the controls in the HelpProvider point to the correct help file
        HelpProviderFinalConditions.HelpNamespace = ABDHelpProvider.HelpNamespace

        'Initialize all controls.
        'Parameters are in the format...
        '   <variable name prefix>, <specified value for "Not Specified">, <equipment type>
        Utils.InitialiseCombo(cmbDrumContents, "", Nothing)
        Utils.InitialiseCombo(cmbInternalContents, "", Nothing)
        Utils.InitialiseCombo(cmbPotContents, "", Nothing)
        Utils.InitialiseNud(nudDrumReceiver, "", Nothing)
        Utils.InitialiseNud(nudInternalReceiver, "", Nothing)
        Utils.InitialiseNud(nudPotReceiver, "", Nothing)

        'Set max value of receiver controls
        iNDistRecv = ControlContext.NDistRecv.value
        ' The designer sets Minimum and Value to 1, so the valid receiver range is 1 to NDistRecv.
        ' For example, with NDistRecv = 4 each receiver can be set from 1 to 4.
        nudDrumReceiver.Maximum = iNDistRecv
        nudInternalReceiver.Maximum = iNDistRecv
        nudPotReceiver.Maximum = iNDistRecv

        'If drum contents is valid, enable it
        If (ControlContext.RefluxDrum.value = "Yes") And (sEquipType <> "Pot") Then
            lblDrumContents.Enabled = True
            cmbDrumContents.Enabled = True
        Else
            ' A disabled combo is skipped entirely by tpgMain_Validated, so its final condition is
            ' never checked.
            lblDrumContents.Enabled = False
            cmbDrumContents.Enabled = False
        End If

        'If internals contents is valid, enable it
        If (sEquipType = "Batch distillation column") And (ControlContext.NStage.value > 2) Then
            ' Internals are offered only for "Batch distillation column" with NStage above 2.
            ' Every other configuration or stage count disables them.
            lblInternalContents.Enabled = True
            cmbInternalContents.Enabled = True
        Else
            lblInternalContents.Enabled = False
            cmbInternalContents.Enabled = False
        End If

        'Ensure the options contained in the combos are valid
        EnsureComboOptions()

        'Set the overall receiver label to enabled if any of the receivers are needed
        EnsureReceiverLabel()

        'We've finished initialising, so reset the module level variable
        isInitialising = False

        RemoveHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
        AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
        'Validate the data on the control
        Validate()
    End Sub

    '******************************************
    '
    '               RECEIVER
    '
    '******************************************
    Private Sub EnableDrumReceiver(ByVal state As Boolean)
        nudDrumReceiver.Enabled = state

        ' The label is shared by all three receivers, so it must be recomputed after any one of
        ' them changes.
        EnsureReceiverLabel()
    End Sub
    Private Sub EnableInternalReceiver(ByVal state As Boolean)
        nudInternalReceiver.Enabled = state

        EnsureReceiverLabel()
    End Sub
    Private Sub EnablePotReceiver(ByVal state As Boolean)
        nudPotReceiver.Enabled = state

        EnsureReceiverLabel()
    End Sub

    Private Sub EnsureReceiverLabel()
        If nudDrumReceiver.Enabled Or nudInternalReceiver.Enabled Or nudPotReceiver.Enabled Then
            lblReceiver.Enabled = True
        Else
            lblReceiver.Enabled = False
        End If
    End Sub
    'End of EnsureReceiverLabel()

    '******************************************
    '
    '               DRUM CONTENTS
    '
    '******************************************
    Private Sub cmbDrumContents_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDrumContents.SelectedValueChanged
        ' The receiver is toggled even while initialising, so the number box follows the loaded
        ' selection. With no selection the comparison is False and the receiver stays disabled.
        Dim cb As ComboBox

        'Cast the sender object to the correct type
        cb = CType(sender, ComboBox)

        'Ensure that the drum receiver is enabled if needed
        If cb.SelectedItem = "Dump to Distillate Receiver" Then
            EnableDrumReceiver(True)
        Else
            EnableDrumReceiver(False)
        End If

        'Perform control specific code
        If Not isInitialising Then
            'If it is a valid combobox then update the variable
            Utils.StringUpdate(cb, "", False, False)

            'Validate the data on the control
            Validate()
        End If

    End Sub

    Private Sub cmbDrumContents_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDrumContents.Enter
        BSTop.ShowDescription(CType(sender, Control))
    End Sub

    Private Sub cmbDrumContents_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDrumContents.Leave
        BSTop.ClearHelp()
    End Sub

    '**************************************
    '
    '           NUD DRUM RECEIVER
    '
    '**************************************
    Private Sub nudDrumReceiver_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDrumReceiver.ValueChanged
        ' This also fires when ACMValueChanged clamps the value. Outside initialisation the
        ' clamped value is then written back and validated.
        If Not isInitialising Then
            Utils.NumberUpdate(sender)
            Validate()
        End If
    End Sub

    Private Sub nudDrumReceiver_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudDrumReceiver.KeyPress
        ' Enter commits and validates straight away. Handled stops the control from processing the
        ' keystroke any further.
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub nudDrumReceiver_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDrumReceiver.Enter
        BSTop.ShowDescription(CType(sender, Control))
    End Sub

    Private Sub nudDrumReceiver_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDrumReceiver.Leave
        BSTop.ClearHelp()
    End Sub

    '******************************************
    '
    '               INTERNAL CONTENTS
    '
    '******************************************
    Private Sub cmbInternalContents_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInternalContents.SelectedValueChanged
        Dim cb As ComboBox

        'Cast the sender object to the correct type
        cb = CType(sender, ComboBox)

        'Ensure that the internal receiver is enabled if needed
        If cb.SelectedItem = "Dump to Distillate Receiver" Then
            EnableInternalReceiver(True)
        Else
            EnableInternalReceiver(False)
        End If

        'Perform control specific code
        If Not isInitialising Then
            'If it is a valid combobox then update the variable
            Utils.StringUpdate(cb, "", False, False)

            'Validate the data on the control
            Validate()
        End If
    End Sub

    Private Sub cmbInternalContents_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInternalContents.Enter
        BSTop.ShowDescription(CType(sender, Control))
    End Sub

    Private Sub cmbInternalContents_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInternalContents.Leave
        BSTop.ClearHelp()
    End Sub

    '**************************************
    '
    '           NUD INTERNAL RECEIVER
    '
    '**************************************
    Private Sub nudInternalReceiver_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudInternalReceiver.ValueChanged
        If Not isInitialising Then
            Utils.NumberUpdate(sender)
            Validate()
        End If
    End Sub

    Private Sub nudInternalReceiver_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudInternalReceiver.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub nudInternalReceiver_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudInternalReceiver.Enter
        BSTop.ShowDescription(CType(sender, Control))
    End Sub

    Private Sub nudInternalReceiver_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudInternalReceiver.Leave
        BSTop.ClearHelp()
    End Sub

    '******************************************
    '
    '               POT CONTENTS
    '
    '******************************************
    Private Sub cmbPotContents_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPotContents.SelectedValueChanged
        Dim cb As ComboBox

        'Cast the sender object to the correct type
        cb = CType(sender, ComboBox)

        'Ensure that the pot receiver is enabled if needed
        If cb.SelectedItem = "Dump to Distillate Receiver" Then
            EnablePotReceiver(True)
        Else
            EnablePotReceiver(False)
        End If

        'Perform control specific code
        If Not isInitialising Then
            'If it is a valid combobox then update the variable
            Utils.StringUpdate(cb, "", False, False)

            'Validate the data on the control
            Validate()
        End If
    End Sub

    Private Sub cmbPotContents_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPotContents.Enter
        BSTop.ShowDescription(CType(sender, Control))
    End Sub

    Private Sub cmbPotContents_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPotContents.Leave
        BSTop.ClearHelp()
    End Sub

    '**************************************
    '
    '           NUD POT RECEIVER
    '
    '**************************************
    Private Sub nudPotReceiver_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPotReceiver.ValueChanged
        If Not isInitialising Then
            Utils.NumberUpdate(sender)
            Validate()
        End If
    End Sub

    Private Sub nudPotReceiver_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudPotReceiver.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub nudPotReceiver_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPotReceiver.Enter
        BSTop.ShowDescription(CType(sender, Control))
    End Sub

    Private Sub nudPotReceiver_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPotReceiver.Leave
        BSTop.ClearHelp()
    End Sub

    Public Overrides Sub ACMValueChanged(ByVal var As String)
        Dim iNDistRecv As Integer

        'Perform control specific code
        If (var.ToUpper.Contains("_OP(") Or var.ToUpper.Contains("_TIME(")) Then
            Exit Sub 'When we're running the simulation the receivers are overwritable
        Else
            ' Matching here is exact and case-sensitive, unlike the upper-cased "_OP(" / "_TIME("
            ' test above.
            Select Case var
                Case ACMValidAtt
                    ValidAttHandler(var)
                Case "NDistRecv"
                    'Update receiver values
                    iNDistRecv = ControlContext.resolve(var).value

                    'Ensure that all values are less than the max receiver number
                    If nudDrumReceiver.Value > iNDistRecv Then
                        ' Values are clamped before Maximum is lowered. For example, if NDistRecv
                        ' drops from 5 to 3 with the pot receiver at 4, the pot value becomes 3
                        ' and then the maximum becomes 3. Each clamp fires ValueChanged, which
                        ' stores the new value and validates.
                        nudDrumReceiver.Value = iNDistRecv
                    End If
                    If nudInternalReceiver.Value > iNDistRecv Then
                        nudInternalReceiver.Value = iNDistRecv
                    End If
                    If nudPotReceiver.Value > iNDistRecv Then
                        nudPotReceiver.Value = iNDistRecv
                    End If

                    'Set the maximum value so we don't get any errors in future
                    nudDrumReceiver.Maximum = iNDistRecv
                    nudInternalReceiver.Maximum = iNDistRecv
                    nudPotReceiver.Maximum = iNDistRecv

                    'Validate the data on the control
                    Validate()

                'Initial conditions
                Case "InitCond"
                    'Ensure the contents of the combos is correct
                    EnsureComboOptions()

                    'Validate the data on the control
                    Validate()
            End Select
        End If

    End Sub

    '**************************************
    '
    '           VALIDATION
    '
    '**************************************
    'Controls
    Public Overrides Function Validate() As Boolean
        ' The page checks run first, so ErrorMsg and the error icons are current before the base
        ' validation. The result is the Valid value left after the base call.
        Dim ea As System.EventArgs = New System.EventArgs
        tabFinalConditions_Validated(tabFinalConditions, ea)
        MyBase.Validate()
        Validate = Valid
    End Function

    'Pages
    Private Sub tabFinalConditions_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabFinalConditions.Validated
        ' Cleared on every pass, so the message shows only the current problems. It is empty when
        ' all checks pass.
        ErrorMsg = ""
        tpgMain_Validated(tpgMain, e)
        'Show the error message in the lower window
        BSTop.ShowHelp(ErrorMsg)
    End Sub

    Private Sub tpgMain_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgMain.Validated
        ' The checks read the stored variables, not the combo text, so a choice is judged only
        ' after StringUpdate has saved it.
        Dim valid As Boolean
        ' Captured before any check, so PageValidChanged fires only on a real change of state.
        Dim prevValid As Boolean = Utils.PageValidP(CType(sender, TabPage))
        Dim item As String = ""
        Dim initialCond As String

        'Set the page to be valid at first
        valid = True

        'Drum contents
        initialCond = ControlContext.InitialCond.value
        If cmbDrumContents.Enabled Then
            ' Nothing can be recycled from an empty start, so this combination is an error. The
            ' label's error icon is cleared when the combination is fine.
            If (initialCond = "Empty") And (ControlContext.DrumFinalCond.value = "Leave in place & recycle") Then
                valid = False
                item = "Invalid option for drum contents"
                AppendMsg(item)
                ErrProvider.SetError(lblDrumContents, item)
            Else
                ErrProvider.SetError(lblDrumContents, "")
            End If
        End If

        'Internals contents
        If cmbInternalContents.Enabled Then
            If (initialCond = "Empty") And (ControlContext.InternalsFinalCond.value = "Leave in place & recycle") Then
                valid = False
                item = "Invalid option for internal contents"
                AppendMsg(item)
                ErrProvider.SetError(lblInternalContents, item)
            Else
                ErrProvider.SetError(lblInternalContents, "")
            End If
        End If

        'Pot contents
        If cmbPotContents.Enabled Then
            If (initialCond = "Empty") And (ControlContext.PotFinalCond.value = "Leave in place & recycle") Then
                valid = False
                item = "Invalid option for pot contents"
                AppendMsg(item)
                ErrProvider.SetError(lblPotContents, item)
            Else
                ErrProvider.SetError(lblPotContents, "")
            End If
        End If

        'If the valid state has changed the raise the event
        If valid <> prevValid Then
            RaiseEvent PageValidChanged(CType(sender, TabPage), valid)
        End If
    End Sub

    '****************************************
    '
    '           Other Functions
    '
    '****************************************
    Private Sub EnsureComboOptions()
        ' Only "Empty", "Total reflux" and "Initial charge" change the lists. Any other value
        ' leaves them as they are.
        Select Case ControlContext.InitialCond.value.ToString
            Case "Empty"
                If cmbDrumContents.Items.Contains("Leave in place & recycle") Then
                    cmbDrumContents.Items.Remove("Leave in place & recycle")
                End If
                If cmbInternalContents.Items.Contains("Leave in place & recycle") Then
                    cmbInternalContents.Items.Remove("Leave in place & recycle")
                End If
                If cmbPotContents.Items.Contains("Leave in place & recycle") Then
                    cmbPotContents.Items.Remove("Leave in place & recycle")
                End If
            Case "Total reflux", "Initial charge"
                If Not cmbDrumContents.Items.Contains("Leave in place & recycle") Then
                    ' Re-added items go to the end of the list, so item order is not fixed. All
                    ' code here compares by text, never by index.
                    cmbDrumContents.Items.Add("Leave in place & recycle")
                End If
                If Not cmbInternalContents.Items.Contains("Leave in place & recycle") Then
                    cmbInternalContents.Items.Add("Leave in place & recycle")
                End If
                If Not cmbPotContents.Items.Contains("Leave in place & recycle") Then
                    cmbPotContents.Items.Add("Leave in place & recycle")
                End If

        End Select

        'If this is not a pot then dumping to pot is an option
        'If it is a pot then it is not
        If CType(ControlContext.Configuration.value, String) = "Pot" Then
            ' In the "Pot" configuration the pot cannot be dumped to a receiver, so the pot
            ' receiver can never be enabled.
            If cmbPotContents.Items.Contains("Dump to Distillate Receiver") Then
                cmbPotContents.Items.Remove("Dump to Distillate Receiver")
            End If
        Else
            If Not cmbPotContents.Items.Contains("Dump to Distillate Receiver") Then
                cmbPotContents.Items.Add("Dump to Distillate Receiver")
            End If
        End If

    End Sub

    '******************************************
    '
    '               HELP
    '
    '******************************************
    Private Sub HH_tabFinalConditions(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabFinalConditions.HelpRequested
        ' F1 help for the tab and the page goes through callHTMLHelp, using the keywords set on
        ' HelpProviderFinalConditions.
        Utilities.callHTMLHelp(ControlContext, tabFinalConditions, HelpProviderFinalConditions)
    End Sub
    Private Sub HH_tpgMain(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgMain.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tpgMain, HelpProviderFinalConditions)
    End Sub

End Class
