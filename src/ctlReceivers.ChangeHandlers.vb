' Keeps operating-step data in line with changes to side-stream receivers and the phase setting,
' and runs validation for the receivers tab. SetChangeHandler compares the new receiver set with
' the cached ACMSetCache list and passes it to the delete or rename handler. Those handlers, and
' FlowBasisHandler, walk every OpStep group and each of its Change entries whose Loc is "Side
' stream receiver". All reads and writes go through ControlContext, using reference strings built
' from group, step and receiver names.
Imports SourceGrid2
Imports SharedControls.ColumnTypes
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Runtime.InteropServices

Partial Friend Class ctlReceivers
    Inherits ctlABSForm


    ''' <summary>
    ''' Runs the tab's validation before the base validation, then returns Valid.
    ''' </summary>
    Public Overrides Function Validate() As Boolean
        tabReceivers_Validated(tabReceivers, New EventArgs)
        MyBase.Validate()
        Return Valid
    End Function

    ''' <summary>
    ''' The handler is chosen by count: a cache of 3 names against a new list of 2 means a delete,
    ''' and 3 against 3 means a rename. A longer new list matches neither case.
    ''' </summary>
    Private Sub SetChangeHandler(ByVal att As String)
        Dim newList As New ArrayList
        ' The ArrayList made above is replaced by the converted set.
        newList = Utilities.StringSetToAList(ControlContext.resolve(att).value)
        Select Case ACMSetCache.Count
            Case Is > newList.Count
                AfterDeleteHandler(newList)
            Case Is = newList.Count
                AfterRenameHandler(newList)
                ' Clearing newName after a rename makes the check below replace the cache.
                newName = ""
        End Select
        ' A delete leaves newName as it was, so the cache is refreshed only if newName is already
        ' empty.
        If newName = "" Then ' this is last update cycle for this change (at this point we can proclaim that no rename is going on)
            ACMSetCache = newList
        End If
    End Sub

    Private Sub AfterRenameHandler(ByVal aList As ArrayList)
        Dim GroupName As String
        'handle only one change at a time
        Dim changedName As String = Utilities.FindMissingName(aList, ACMSetCache)
        For Each GroupName In ControlContext.OpSteps.value
            Dim GroupRef As String = "OpStep(""" & GroupName & """)"
            ' The group's trigger receiver and each matching side-stream step's receiver are both
            ' repointed to the new name.
            If CStr(ControlContext.resolve(GroupRef).TriggerSDReceiver.value) = changedName Then
                ControlContext.resolve(GroupRef).TriggerSDReceiver.value = newName
            End If
            For Each ChainName As String In ControlContext.resolve(GroupRef).Vars.value
                Dim StepRef As String = GroupRef & ".Change(" & ChainName & ")"
                If CStr(ControlContext.resolve(StepRef).Loc.value) = "Side stream receiver" Then
                    If CStr(ControlContext.resolve(StepRef).Receiver.value) = changedName Then
                        ControlContext.resolve(StepRef).Receiver.value = newName
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub AfterDeleteHandler(ByVal aList As ArrayList)
        Dim isValid As Boolean = True
        Dim receiver As Object = ControlContext.SDRec.value
        Dim GroupName As String
        'handle only one change at a time
        Dim changedName As String = Utilities.FindMissingName(aList, ACMSetCache)
        receiver = ControlContext.OpSteps.value
        For Each GroupName In receiver
            isValid = True
            Dim GroupRef As String = "OpStepsValid(""" & GroupName & """)"
            ' The group's flag is read before any edits so that it is written back only when it
            ' turns invalid.
            Dim accept As Boolean = ControlContext.resolve(GroupRef).value
            GroupRef = "OpStep(""" & GroupName & """)"
            ' A trigger that matches the deleted name only marks the group invalid and is left as
            ' it is. Matching step receivers are cleared to "".
            If CStr(ControlContext.resolve(GroupRef).TriggerSDReceiver.value) = changedName Then
                isValid = False
            End If
            For Each ChainName As String In ControlContext.resolve(GroupRef).Vars.value
                Dim StepRef As String = GroupRef & ".Change(" & ChainName & ")"
                If CStr(ControlContext.resolve(StepRef).Loc.value) = "Side stream receiver" Then
                    If CStr(ControlContext.resolve(StepRef).Receiver.value) = changedName Then
                        ControlContext.resolve(StepRef).Receiver.value = ""
                        isValid = False
                    End If
                End If
            Next
            GroupRef = "OpStepsValid(""" & GroupName & """)"
            ' The flag is only ever lowered: if accept is True and isValid is False, False is
            ' written. An already False flag is never reset to True here.
            If accept AndAlso Not isValid Then
                ControlContext.resolve(GroupRef).value = isValid
            End If
        Next
    End Sub


    Private Sub PhaseChangeHandler(ByVal att As String)
        Dim isValid As Boolean = True
        Dim Phases As String = ControlContext.resolve(att).value
        Dim ReceiversValid As Boolean = ControlContext.ReceiversValid.value
        Dim SDReceivers As Object = ControlContext.SDRec.value
        Dim SDReceiverName As String
        Dim SDReceiverRef As String
        Dim SDReceiverPhase As String
        ' isValid starts True and only turns False, so a single receiver with an unsuitable phase
        ' makes all receivers invalid.
        For Each SDReceiverName In SDReceivers
            SDReceiverRef = "SDRecv(""" & SDReceiverName & """)"
            SDReceiverPhase = ControlContext.resolve(SDReceiverRef).Phase.value
            Select Case Phases
                ' Under these vapor-liquid settings a receiver cannot be "Liquid 1" or "Liquid 2".
                ' Under any other setting it cannot be "Liquid".
                Case "Vapor-Liquid", "Vapor-Liquid-LiquidCondenser", "Vapor-Liquid-FreeWaterCondenser"
                    If SDReceiverPhase = "Liquid 1" Or SDReceiverPhase = "Liquid 2" Then
                        isValid = False
                    End If
                Case Else
                    Select Case SDReceiverPhase
                        Case "Liquid"
                            isValid = False
                    End Select
            End Select
        Next
        ' The flag is written only when the value changes.
        If ReceiversValid <> isValid Then
            ControlContext.ReceiversValid.value = isValid
        End If
    End Sub


    Private Sub FlowBasisHandler(ByVal att As String)
        ' The receiver name sits between the first and last double quotes. For SDRecv("R1"), End1
        ' is 8 and Start is 10, so Substring(8, 2) gives R1. If att has no quote, nothing is done.
        Dim Start As Integer = att.LastIndexOf("""")
        Dim End1 As Integer = att.IndexOf("""") + 1
        If Start <> -1 Then
            Dim FBasis As String = ControlContext.resolve(att).value 'new flow basis
            Dim ReceiverName As String = att.Substring(End1, Start - End1)
            Dim GroupName As String
            For Each GroupName In ControlContext.OpSteps.value
                Dim GroupRef As String = "OpStep(""" & GroupName & """)"
                For Each ChainName As String In ControlContext.resolve(GroupRef).Vars.value
                    Dim StepRef As String = GroupRef & ".Change(" & ChainName & ")"
                    If CStr(ControlContext.resolve(StepRef).Loc.value) = "Side stream receiver" Then
                        Dim Receiver As String = ControlContext.resolve(StepRef).Receiver.value
                        If ReceiverName = Receiver Then
                            ' A basis of "Mass" sets each matching step to mass flow rate. Any
                            ' other basis sets it to mole flow rate.
                            If FBasis = "Mass" Then
                                ControlContext.resolve(StepRef).Change.value = "Mass flow rate"
                            Else
                                ControlContext.resolve(StepRef).Change.value = "Mole flow rate"
                            End If
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    'validation-------

    Private Sub tabReceivers_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles tabReceivers.Validated
        ' ErrorMsg is cleared first so the distillate and side-draw pages add only fresh messages
        ' before ShowHelp displays them.
        ErrorMsg = ""
        tpgDistillate_Validated(tpgDistillate, e)
        tpgSideDraws_Validated(tpgSideDraws, e)
        BSTop.ShowHelp(ErrorMsg)
    End Sub
End Class
