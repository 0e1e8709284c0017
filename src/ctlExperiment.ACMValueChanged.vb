#Region " Imports "

Imports VB = Microsoft.VisualBasic
Imports BatchSep.ExtensionMethods

Imports Infragistics.Win
Imports Infragistics.Win.ValueListMenu
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid

Imports ACMBridgeCommon
Imports ACMBridgeCommon.ACMUI
Imports ACMToolbarCommands
Imports ACM.Utilities
Imports RxnXML
Imports Utilities

#End Region

Partial Friend Class ctlExperiment
    Inherits ATNodeControl

#Region " Enum "

    Private Enum RowIndex
        Meas = 0
        Comp = 1
        Phas = 2
        Stre = 3
        Unit = 4
        SError = 5

        ''' <summary>
        ''' Data rows start after the six header rows above.
        ''' </summary>
        FirstData = 6
    End Enum

    Private Enum ColIndex
        Key = 0
        Meas = 1
        Time = 2

        FirstType = 3
    End Enum

    Private Enum ChangedTag
        Mass = 0
        Mole = 1
        Mm = 2
        M = 3
        Fm = 4
        F = 5
    End Enum

#End Region

    ''' <summary>Supply the ACM Variable that has changed</summary>
    Public Overrides Sub ACMValueChanged(ByVal var As String)
        ' Variables whose upper-cased name contains "_OP(" or "_TIME(" are ignored before any
        ' FlowBasis test, so setting those values never repopulates the dose table.
        If Not var.ToUpper.Contains("_OP(") And Not var.ToUpper.Contains("_TIME(") Then
            If var.Contains("FlowBasis") Then
                Dim updateNeeded As Boolean = False
                Dim exp As Object = Me.ControlContext.Resolve(Route)

                ' Doses are indexed from 1. With zero doses the loop does nothing and the table is
                ' not refreshed.
                For i As Integer = 1 To exp.NDoses.value
                    Dim dose As Object = exp.DosesBS(i)
                    Dim Component As String = dose.Material.value

                    ' Matches the quoted component name, e.g. material Water matches a variable
                    ' containing Charge("Water"). Several doses with the same material are all
                    ' reset.
                    If var.Contains("Charge(""" & Component & """)") Then
                        updateNeeded = True
                        'resolve the var 
                        Dim obj As Object = Me.ControlContext.Resolve(var)
                        'has to be a var route
                        Dim VarValue As String = obj.value
                        ' The old amount is discarded rather than converted, because it was
                        ' entered in the previous basis's units.
                        exp.DosesBS(i).DosageAmount.value = 0
                        Select Case VarValue
                            Case "Mass"
                                ' The valid list is replaced before the value, so the default unit
                                ' is assigned against the new basis's list.
                                exp.DosesBS(i).DosageUnits.Valid = exp.DummyDose.MassDosage.ValidValues("units")
                                exp.DosesBS(i).DosageUnits.value = exp.DummyDose.MassDosage.units
                            Case "Volume"
                                exp.DosesBS(i).DosageUnits.Valid = exp.DummyDose.VolumeDosage.ValidValues("units")
                                exp.DosesBS(i).DosageUnits.value = exp.DummyDose.VolumeDosage.units

                            ' Any basis other than "Mass" or "Volume", including an empty one,
                            ' gets mole units.
                            Case Else
                                exp.DosesBS(i).DosageUnits.Valid = exp.DummyDose.MoleDosage.ValidValues("units")
                                exp.DosesBS(i).DosageUnits.value = exp.DummyDose.MoleDosage.units
                        End Select
                    End If
                Next

                ' The table is rebuilt once after all doses are updated, and only if some dose
                ' matched.
                If updateNeeded Then
                    'populate the dose table
                    PopulateDosesTable()
                End If
            Else
                'We only care if the flowBasis of a component changes on a experiment tab
            End If
        Else
            'Not containing a FlowBasis change, just a setting of an _OP or _TIME value
            'So don't bother with a repopulating of the table
        End If
    End Sub

#Region "Help Handlers"

    ''' <summary>Raised when the user clicks the help button</summary>
    Private Sub HH_tpgDescription(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgDescription.HelpRequested
        ' Each tab passes its own page, so each tab opens its own help topic.
        Utilities.callHTMLHelp(Me.ControlContext, Me.tpgDescription, Me.HelpProviderExperiment)
    End Sub

    ''' <summary>Raised when the user clicks the help button</summary>
    Private Sub HH_tpgReactorConditions(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgReactorConditions.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, Me.tpgReactorConditions, Me.HelpProviderExperiment)
    End Sub

    ''' <summary>Raised when the user clicks the help button</summary>
    Private Sub HH_tpgDoses(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgDoses.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, Me.tpgDoses, Me.HelpProviderExperiment)
    End Sub

    ''' <summary>Raised when the user clicks the help button</summary>
    Private Sub HH_tpgMeasurements(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgMeasurements.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, Me.tpgMeasurements, Me.HelpProviderExperiment)
    End Sub

#End Region

    Public Delegate Sub PageValidChangedEventHandler(ByVal sender As TabPage, ByVal state As Boolean)

End Class
