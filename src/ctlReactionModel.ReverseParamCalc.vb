Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Friend Class ctlReactionModel
    Inherits BatchSep.ATNodeControl

    'Handles all of the option buttons to determine how the computations must be performed at the reaction level
    '8/14/2002 Add the following
    '9/17/2002 Revised routine
    Private Sub RevParamCalc_Click()
        ' The With block supplies .Name for the RxnParam lookups in both branches.
        With KinProc.RxnCfg(iRxn)

            'if Automatic is selected, Af, Ar are found by the system?
            If optRevParamAuto.Checked Then

                '--------------------------------------------------------------------------------
                'Changes the value in MathResolve for RevParamCalc and Rxname for reaction to "Automatic"
                If Not isInitialising Then
                    .RevParamCalc = "Automatic"

                    With ControlContext.RxnParam(.Name).RevParamCalc
                        .value = "Automatic"
                    End With

                    ' Reinit is only ever set to True here, never cleared, so one edit is enough
                    ' to request a rebuild.
                    If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True
                    bReactionModelChanged = True
                End If
                '--------------------------------------------------------------------------------

                'If user wants the program to automatically calculate forward, change combo box selection to forward
                'Setup combo box
                cmbRxnDirection.SelectedItem = "Forward"

                Call Utilities.GrayOut(cmbRxnDirection, True)


                Call Utilities.GrayOut(grpDrvConst, True)

                Call Utilities.GrayOut(txtAf, True)

                Call Utilities.GrayOut(txtBf, True)

                Call Utilities.GrayOut(txtCf, True)

                Call Utilities.GrayOut(txtDf, True)

                Call Utilities.GrayOut(lblAf, True)

                Call Utilities.GrayOut(lblBf, True)

                Call Utilities.GrayOut(lblCf, True)

                Call Utilities.GrayOut(lblDf, True)

                Utilities.GrayOut(LblKfCorr, True)

                'Disable the reverse reaction
                Call Utilities.GrayOut(txtAr, True)

                Call Utilities.GrayOut(txtBr, True)

                Call Utilities.GrayOut(txtCr, True)

                Call Utilities.GrayOut(txtDr, True)

                Call Utilities.GrayOut(lblAr, True)

                Utilities.GrayOut(lblBr, True)

                Call Utilities.GrayOut(lblCr, True)

                Call Utilities.GrayOut(lblDr, True)

                Utilities.GrayOut(lblKrCorr, True)

                Call Utilities.GrayOut(lblRxnDirection1, True)
                Utilities.GrayOut(lblRxnDirection2, True)
            Else
                'If user wants user specified forward reaction kinetics (Af, Af Df, Ef) enter values into cells

                '----------------------------------------------------------------------------------------------
                'Changes the value in MathResolve for RevParamCalc and Rxname for reaction to "User-Specified"
                If Not isInitialising Then
                    KinProc.RxnCfg(iRxn).RevParamCalc = "User-Specified"

                    With ControlContext.RxnParam(.Name).RevParamCalc
                        .value = "User-Specified"
                    End With

                    If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True
                    bReactionModelChanged = True
                End If
                '----------------------------------------------------------------------------------------------

                Call Utils.EnableSection(pnlSectionEquil, pnlEquilibriumTitle, pnlEquilLine, True)

                Call Utilities.GrayOut(cmbRxnDirection, False)

                Call Utilities.GrayOut(grpDrvConst, False)

                'Enable the forward reaction rates
                Call Utilities.GrayOut(txtAf, False)
                Call Utilities.GrayOut(txtBf, False)
                Call Utilities.GrayOut(txtCf, False)
                Call Utilities.GrayOut(txtDf, False)

                Call Utilities.GrayOut(lblAf, False)

                Call Utilities.GrayOut(lblBf, False)

                Call Utilities.GrayOut(lblCf, False)

                Utilities.GrayOut(lblDf, False)

                Utilities.GrayOut(LblKfCorr, False)

                'Enable the reverse reaction

                Utilities.GrayOut(txtAr, False)
                Utilities.GrayOut(txtBr, False)
                Utilities.GrayOut(txtCr, False)
                Utilities.GrayOut(txtDr, False)


                Call Utilities.GrayOut(lblAr, False)

                Utilities.GrayOut(lblBr, False)
                Utilities.GrayOut(lblCr, False)
                Utilities.GrayOut(lblDr, False)

                Utilities.GrayOut(lblKrCorr, False)

                Utilities.GrayOut(lblRxnDirection1, False)

                Utilities.GrayOut(lblRxnDirection2, False)

            End If

            ' Runs in both branches, after the enable state has been set.
            InitialiseEquilibrium()

        End With

    End Sub


    ' This routine is automatically called if the combo box rxndirection should change
    Private Sub cmbRxnDirection_SelectedValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRxnDirection.SelectedValueChanged

        'Determines if the reaction is forward or reverse and then adjusts the figure accordingly
        If cmbRxnDirection.Text = "Forward" Then
            grpOrderForward.Visible = True
            ' BringToFront puts the shown order group on top of its siblings in z-order.
            grpOrderForward.BringToFront()
            grpOrderReverse.Visible = False

            grpDrvConst.Visible = True
            grpDrvConstRev.Visible = False

        Else

            grpOrderForward.Visible = False
            grpOrderReverse.Visible = True
            grpOrderReverse.BringToFront()

            grpDrvConst.Visible = False
            grpDrvConstRev.Visible = True

        End If

    End Sub

    Private Sub optRevParamAuto_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRevParamAuto.CheckedChanged
        ' CheckedChanged fires on both radio buttons of the pair, one turning off and one turning
        ' on. Acting only on the checked one runs RevParamCalc_Click once per switch. That routine
        ' reads optRevParamAuto itself, so either handler can call it.
        If eventSender.Checked Then
            Call RevParamCalc_Click()
        End If
    End Sub

    Private Sub optRevParamUser_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRevParamUser.CheckedChanged
        If eventSender.Checked Then
            Call RevParamCalc_Click()
        End If
    End Sub

#Region "Text Limit Handlers"

    Private Sub AddTextHandlers(ByVal Parent As Windows.Forms.Control)
        Dim c As Windows.Forms.Control
        ' Only direct children of Parent are visited. Text boxes nested inside a child container
        ' get no handlers unless their container is passed in.
        For Each c In Parent.Controls
            If TypeOf c Is TextBox Then
                AddHandler c.Leave, AddressOf txt_Leave
                AddHandler c.KeyPress, AddressOf txt_KeyPress
            End If
        Next c
    End Sub

#End Region

    'NOTE: The VB6 version was really bad with respect to handling combobox changes.  It would always rebind...
    ' And ALWAYS seemed to check the form data.  Well, in the port, I only check the form data if the actual
    ' combo itself changes because I force the rebind after a "new" operation into the nodesactivated event.
    ' That means that any changes to the combo need to be trapped by this event.
    Private Sub AddcmbUOMHandlers()
        ' Every unit combo shares one handler, so a change to any of them goes through the same
        ' form-data check.
        AddHandler cmbTRefUOM.SelectedValueChanged, AddressOf CmbUOM_SelectedValueChanged
        AddHandler cmbdHRxnUOM.SelectedValueChanged, AddressOf CmbUOM_SelectedValueChanged
        AddHandler Me.CmbToUOM.SelectedValueChanged, AddressOf CmbUOM_SelectedValueChanged
        AddHandler Me.CmbEUOM.SelectedValueChanged, AddressOf CmbUOM_SelectedValueChanged
        AddHandler Me.cboTAppr.SelectedValueChanged, AddressOf CmbUOM_SelectedValueChanged
        AddHandler Me.cmbdHRxnUOM.SelectedValueChanged, AddressOf CmbUOM_SelectedValueChanged
    End Sub

#Region "Check Input Values"
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As EventArgs)
        ' While bNotLostFocus is set, leaving a box does no check at all.
        If bNotLostFocus Then Return
        ' The catch blocks set isInitialising while they restore the text and refocus. The Leave
        ' events those steps raise then return here instead of validating again.
        If isInitialising Then Return
        Dim Self As TextBox = CType(sender, TextBox)
        Dim VarName As String
        Dim OldVal As Double
        Try
            ' A Tag starting with a dot is a member path under the reaction's class. For example,
            ' class "Arrh" with Tag ".Af" gives "Arrh(1).Af". Any other Tag is used as the full
            ' variable name.
            If Self.Tag.contains(".") Then
                VarName = KinProc.RxnCfg(iRxn).Class & "(1)" & Self.Tag
            Else
                VarName = Self.Tag
            End If
            ' The old value is read before any write, so a rejected entry can be put back.
            OldVal = KinProc.RxnCfg(iRxn).NDRxn.Var(VarName).Value
            Dim OldUnit As String = KinProc.RxnCfg(iRxn).NDRxn.Var(VarName).Unit
            ' The bounds check comes before the write. A too-low or too-high value therefore
            ' leaves the model, RxnParam and the Reinit flag unchanged.
            CheckBounds(sender)
            'set the value of the variable
            KinProc.RxnCfg(iRxn).NDRxn.Var(VarName).Value = Self.Text
            RxnName = KinProc.RxnCfg(iRxn).Name
            ' The value is first stored in current units. If that path fails, it is written
            ' straight to value.
            Try
                ControlContext.RxnParam(RxnName).Resolve(VarName).value("CurrentUnits") = CDbl(Self.Text)
            Catch
                ControlContext.RxnParam(RxnName).Resolve(VarName).value = CDbl(Self.Text)
            End Try
            ' Reached only after both writes succeed, so a rejected entry never flags the reaction
            ' as changed.
            If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True
            bReactionModelChanged = True
        Catch gcex As BatchSepTooLowValueException
            ' Bounds rejections restore the old value and keep focus here without a message. The
            ' failures handled below also show a message box.
            isInitialising = True
            Self.Text = CStr(OldVal)
            Self.Focus()
            bNotLostFocus = False
            isInitialising = False
        Catch gcex As BatchSepTooHighValueException
            isInitialising = True
            Self.Text = CStr(OldVal)
            Self.Focus()
            bNotLostFocus = False
            isInitialising = False
        Catch ex As InvalidCastException
            isInitialising = True
            ' sender.Text still holds the rejected text at this point, because the restore happens
            ' after the message.
            Utils.ABMMsgBox("Value " & sender.Text & " is not a number")
            Self.Text = CStr(OldVal)
            Self.Focus()
            bNotLostFocus = False
            Self.SelectAll()
            isInitialising = False
        Catch cex As System.Runtime.InteropServices.COMException
            isInitialising = True
            Dim errMsg As String = cex.Message & vbCrLf & cex.Source & vbCrLf & cex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & errMsg)
            Self.Text = CStr(OldVal)
            Self.Focus()
            Self.SelectAll()
            bNotLostFocus = False
            isInitialising = False
        Catch ex As Exception
            isInitialising = True
            Dim errMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errMsg)
            Self.Text = CStr(OldVal)
            Self.Focus()
            Self.SelectAll()
            bNotLostFocus = False
            isInitialising = False
        End Try
    End Sub
#End Region

End Class
