Imports AspenCustomModelerLibrary

''' <summary>
''' Receives simulator notifications through IAspenModelerEvents, tracks run state, simulation time
''' and batch number, and re-raises them as events for the setup screen.
''' </summary>
Public Class ACMEventHandler
    Implements AspenCustomModelerLibrary.IAspenModelerEvents

    Private bSinkEventAdded As Boolean = False

    Private mvarACMObject As AspenCustomModelerLibrary.AspenCustomModeler

    Public Event ACMValueChange(ByVal var As String)        'pass variable name

    Public Event ACMUnitChange(ByVal var As String)         'pass variable name

    Public Event ACMValidateAll()

    Public Event ACMStepComplete()

    Public Event ACMRunStart()

    Public Event ACMRewind(ByVal runtime As Double)

    Public Event ACMRunPaused(ByVal runtime As Double)

    Public Event ACMUOMSetChange()

    Public Event ACMBlockDeleted(ByVal sBlockName As String)         'pass block name

    Public Event ACMBlockAdded(ByVal sBlockName As String)         'pass block name

    Public Event ACMUpdateResults()

    Private mSimTime As Double = 0.0
    Private mRunning As Boolean = False
    Private mReInit As Boolean = True

    Private mACMInitialising As Boolean = False
    Private mACMInitMode As String

    ''' <summary>
    ''' Batch numbering starts at 1. ACMValidateAll is raised only for batch 1.
    ''' </summary>
    Private mBatchNumber As Integer = 1

    ''' <summary>
    ''' Must be set before any notification arrives, because most handlers and the ReInit setter
    ''' read its ControlContext.
    ''' </summary>
    Friend BSTop As ctlBatchSep

    Public Property ACMObject() As AspenCustomModelerLibrary.AspenCustomModeler
        Set(value As AspenCustomModelerLibrary.AspenCustomModeler)
            ' The sink is removed when the object is cleared to Nothing or replaced by another object.
            If Not mvarACMObject Is Nothing And Not value Is mvarACMObject Then RemoveEventSink()
            mvarACMObject = value
            ' AddEventSink registers at most once while the sink flag is set.
            If Not mvarACMObject Is Nothing Then AddEventSink()
        End Set
        Get
            ACMObject = mvarACMObject
        End Get
    End Property

    Public Property SimTime() As Double
        Set(value As Double)
            mSimTime = value
        End Set
        Get
            SimTime = mSimTime
        End Get
    End Property

    Public ReadOnly Property Running() As Boolean
        Get
            Running = mRunning
        End Get
    End Property

    Public Property ReInit() As Boolean
        Set(value As Boolean)
            ' Compared first so that an unchanged value is not written to the control context
            ' again.
            If mReInit <> value Then
                mReInit = value

                If BSTop.ControlContext.ReInit.value <> value Then BSTop.ControlContext.ReInit.value = value

            End If
        End Set
        Get
            ReInit = mReInit
        End Get
    End Property

    Public ReadOnly Property ACMInitialising() As Boolean
        Get
            ACMInitialising = mACMInitialising
        End Get
    End Property

    Public Property ACMInitMode() As String
        Set(value As String)
            mACMInitMode = value
        End Set
        Get
            ACMInitMode = mACMInitMode
        End Get
    End Property

    Public Property BatchNumber() As Integer
        Set(value As Integer)
            mBatchNumber = value
        End Set
        Get
            BatchNumber = mBatchNumber
        End Get
    End Property

    ''' <summary>
    ''' No event sink is added here, so no notifications arrive until AddEventSink is called or
    ''' ACMObject is set.
    ''' </summary>
    Public Sub New()
        'Create ACM Automation Object
        mvarACMObject = New AspenCustomModelerLibrary.AspenCustomModeler
    End Sub

    Public Sub New(ByVal ACMObject As AspenCustomModelerLibrary.AspenCustomModeler)
        mvarACMObject = ACMObject
        AddEventSink()
    End Sub

#Region "Event Sink Methods"

    Public Sub AddEventSink()

        ' The flag keeps this handler registered with the simulator at most once.
        If Not mvarACMObject Is Nothing And bSinkEventAdded = False Then
            mvarACMObject.AddEventSink(Me)  'the object that contain IAspenModelerEvent interface methods
            bSinkEventAdded = True
        End If

    End Sub

    Public Sub RemoveEventSink()

        If Not mvarACMObject Is Nothing And bSinkEventAdded Then
            mvarACMObject.RemoveEventSink(Me)  'the object that contain IAspenModelerEvent interface methods
            bSinkEventAdded = False
        End If

    End Sub

#End Region

#Region "IAspenModlerEvents Interface methods"

    Private Sub IAspenModelerEvents_OnDeletedBlock(ByVal sBlockName As Object) Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnDeletedBlock
        'Fired when a block is deleted. "Blocks" in this method stands for Physical Properties, Stream Classes, Distillation Column Curves, Regions,
        'Extensive Reaction Models, Reaction Sets, Reaction Concentration Basis, Reaction Rate Basis, Simple Reactions.
        'The parameter "sBlockName" identifies the physical property, stream class, extensive reaction model and reaction set

        RaiseEvent ACMBlockDeleted(sBlockName)

    End Sub

    Private Sub IAspenModelerEvents_OnDeletedStream(ByVal sStreamName As Object) Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnDeletedStream
        'Use this method to take action whenever a stream is deleted.
        'The parameter "sStreamName" identifies the stream

    End Sub

    Private Sub IAspenModelerEvents_OnHasQuit() Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnHasQuit
        'Fired whenever the simulation is quit

    End Sub

    Private Sub IAspenModelerEvents_OnHasSaved() Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnHasSaved
        'Fired whenever the simulation is saved

    End Sub

    Private Sub IAspenModelerEvents_OnNew() Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnNew
        'Fired whenever a new simulation is created

    End Sub

    Private Sub IAspenModelerEvents_OnNewBlock(ByVal sBlockName As Object) Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnNewBlock
        'Fired when a block is created. "Blocks" in this method stands for Physical Properties, Stream Classes, Distillation Column Curves, Regions,
        'Extensive Reaction Models, Reaction Sets, Reaction Concentration Basis, Reaction Rate Basis, Simple Reactions.
        'The parameter "sBlockName" identifies the physical property, stream class, extensive reaction model and reaction set

        RaiseEvent ACMBlockAdded(sBlockName)

    End Sub

    Private Sub IAspenModelerEvents_OnNewStream(ByVal sStreamName As Object) Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnNewStream
        'Use this method to take action whenever a new stream is created.
        'The parameter "sStreamName" identifies the new stream

    End Sub

    Private Sub IAspenModelerEvents_OnOpened(ByVal sPath As Object) Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnOpened
        'Fired whenever a simulation is opened

    End Sub

    Private Sub IAspenModelerEvents_OnRewindorCopyValues() Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnRewindorCopyValues
        'Fired whenever the flowsheet value is rewound or copyvalues is clicked

        mACMInitialising = False

        'Wait for an initialisation batch
        Threading.Thread.Sleep(2000)

        ' The time is read only after the two-second pause, which blocks the thread that delivered
        ' this notification.
        Dim runtime As Double = mvarACMObject.Simulation.Time

        SimTime = runtime

        BatchNumber = BSTop.ControlContext.BatchNumber.value

        ' Only a rewind to the start (time zero or less) raises ACMRewind. A copy-values or a
        ' rewind to a later time only refreshes SimTime and BatchNumber.
        If runtime <= 0 Then
            RaiseEvent ACMRewind(runtime)
        End If

    End Sub

    Private Sub IAspenModelerEvents_OnRunModeChanged(ByVal sRunMode As Object) Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnRunModeChanged
        'Use this method to take action whenever the Run Mode is changed.
        'The parameter "sRunMode" provides the new Run Mode

        Dim vbsMode As String = BSTop.ControlContext.ABSRunMode.value

        'Don't change run/fit mode during run or fitting since this will cause problems
        If Not BSTop.ControlContext.FittingInProgress.value AndAlso Not BSTop.ControlContext.InTotalReflux.value Then
            ' The simulator mode is mapped to the matching screen mode, and the combo box is only
            ' set when it differs. Any other mode leaves the screen unchanged.
            Select Case sRunMode

                Case "Dynamic", "Initialization"
                    If vbsMode <> "Simulation" Then BSTop.cmbRunMode.SelectedItem = "Simulation"

                Case "Estimation"
                    If vbsMode <> "Fitting" Then BSTop.cmbRunMode.SelectedItem = "Fitting"

                Case "Optimization"
                    If vbsMode <> "Optimization" Then BSTop.cmbRunMode.SelectedItem = "Optimization"
            End Select
        End If

    End Sub

    Private Sub IAspenModelerEvents_OnRunPaused() Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnRunPaused
        'Fired when the simulation is paused

        'If fitting not in progress and this is not an automatic re-initialization - then the user has stopped the run
        If Not BSTop.ControlContext.FittingInProgress.value AndAlso Not ACMInitialising Then
            ' Pauses during fitting or automatic initialisation leave Running unchanged and raise
            ' no event.
            mRunning = False

            Dim runtime As Double = mvarACMObject.Simulation.Time

            RaiseEvent ACMRunPaused(runtime)

        End If

    End Sub

    Private Sub IAspenModelerEvents_OnRunStarted() Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnRunStarted
        'Fired when the simulation is run

        Dim runtime As Double = mvarACMObject.Simulation.Time

        mRunning = True
        ' Assigned to the field, not the property, so the value read from the control context is
        ' not written back to it.
        mReInit = BSTop.ControlContext.ReInit.value

        ' A run resumed mid-batch (time above zero) marks the run as active and picks up ReInit,
        ' but raises neither ACMValidateAll nor ACMRunStart.
        If runtime > 0 Then Exit Sub

        'Validate on begin of run
        If ACMInitMode = "Normal" And BatchNumber = 1 And Not ACMInitialising Then RaiseEvent ACMValidateAll()

        ' When ACMValidateAll fires, it always fires before ACMRunStart, and only for the first
        ' batch in Normal mode outside automatic initialisation.
        RaiseEvent ACMRunStart()

    End Sub

    Private Sub IAspenModelerEvents_OnSavedAs(ByVal sPath As Object) Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnSavedAs
        'Use this method to take action whenever a simulation is saved with a new name

    End Sub

    Private Sub IAspenModelerEvents_OnStepComplete() Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnStepComplete
        'Fired whenever an integration step in a batch is completed

        'don't trap step complete events if step file for param fitting is invoking
        If Not BSTop.ControlContext.FittingInProgress.value Then

            'don't do anything if we are doing optimization since batches are done en masse
            If BSTop.ControlContext.ABSRunMode.value <> "Optimization" Then

                'Exit if during automatic initialisation
                If Not ACMInitialising Then

                    Dim runtime As Double = mvarACMObject.Simulation.Time

                    BatchNumber = BSTop.ControlContext.BatchNumber.value

                    'Since the simulation has been rewound, we have to do the same rewind actions that
                    'OnReWindControl() does. This is for the stand alone initialisation run, and is
                    'fired from Aspen SimTime

                    If runtime < SimTime Then
                        ' A time below the last recorded SimTime means the simulation went back,
                        ' but only a return to zero is treated as a rewind.
                        If runtime <= 0 Then
                            RaiseEvent ACMRewind(runtime)
                        End If
                    End If

                    ' SimTime is updated after the comparison so the next step is compared against
                    ' this one.
                    SimTime = runtime

                    RaiseEvent ACMStepComplete()

                    If BSTop.ControlContext.PotHoldupCheck.value Then

                        If BSTop.ControlContext.InitialCond.value <> "Empty" Then

                            Dim potHoldup As Double = BSTop.ControlContext.Pot.Mm.value
                            Dim potHoldup0 As Double = BSTop.ControlContext.Pot.Mm0.value
                            ' Worked example: with Mm0 = 500 and PotHoldupCheckPct = 20 the limit
                            ' is 20 / 100 * 500 = 100, so a warning is sent once Mm drops below
                            ' 100. The check repeats on every completed step, so the message is
                            ' sent again on each step while holdup stays below the limit.
                            Dim potBreakPct As Double = BSTop.ControlContext.PotHoldupCheckPct.value

                            'Test to see if Pot holdup drops below the limit
                            ' If So Pop up warning message 
                            If potHoldup < potBreakPct / 100 * potHoldup0 Then
                                Dim msg As String = "Warning : Pot mass holdup has fallen below " _
                        & Format(potBreakPct, "#.#") & "% of initial value."
                                mvarACMObject.Msg(msg)
                            End If

                        End If

                    End If

                End If

            End If

        End If

    End Sub

    Private Sub IAspenModelerEvents_OnStreamConnected(ByVal sStreamName As Object) Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnStreamConnected
        'Use this method to take action whenever a connection is made to a stream.
        'The parameter "sStreamName" identifies the hot stream

    End Sub

    Private Sub IAspenModelerEvents_OnStreamDisconnected(ByVal sStreamName As Object) Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnStreamDisconnected
        'Use this method to take action whenever all connections to a stream are deleted.
        'The parameter "sStreamName" identifies the stream

    End Sub

    Private Sub IAspenModelerEvents_OnUomSetChanged(ByVal sUomSetName As Object) Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnUomSetChanged
        'Fired whenever the active units of measurement set is changed.
        'The parameter "sUomSetName" provides the name of the new active UomSet

        RaiseEvent ACMUOMSetChange()

    End Sub

    Private Sub IAspenModelerEvents_OnUserChangedVariable(ByVal sVariableName As Object, ByVal sAttributeName As Object) Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnUserChangedVariable
        'Use this method to take action if the user changes a variable.
        'The parameters "sVariableName" identifies the variable and "sAttributeName" provides the attribute that the user has changed such as value or unit

        Dim VarName As String = sVariableName
        ' These are read before the initialising check, so BSTop must already be set even when the
        ' change is ignored.
        Dim ControlContextName As String = ""
        Dim InitMode As String = ""

        ControlContextName = BSTop.ControlContext.name
        InitMode = BSTop.ControlContext.InitMode.value

        'Dont process variable change if initialising the control context
        If ACMInitialising Then Exit Sub

        'Only want variable change, not individual Time/OP changes
        If VarName.ToUpper.Contains("_OP(") Or VarName.ToUpper.Contains("_TIME(") Then Exit Sub

        ' IndexOf gives -1 when there is no dot, so the whole name is kept. Only the part up to
        ' the first dot is removed, e.g. "A.ReInit" becomes "ReInit".
        Try
            'Variable is prefixed by flowsheet name - need to strip off
            VarName = VarName.Substring(VarName.IndexOf(".") + 1)

            ' Stored before the Normal-mode exit below, so ACMInitMode also follows changes away
            ' from "Normal".
            If VarName = "InitMode" Then
                mACMInitMode = InitMode
            End If

            'Don't process variable change if the InitMode is not "Normal"
            If InitMode <> "Normal" Then Exit Sub

            Dim sAttName As String = sAttributeName.ToString
            Select Case sAttName
                ' Both casings of the attribute name are accepted. Any other attribute raises
                ' nothing.
                Case "Value", "value"
                    RaiseEvent ACMValueChange(VarName)
                    ' The ACMValueChange handlers run before mReInit is refreshed here, so they
                    ' still see the previous value.
                    If VarName = "ReInit" Then
                        mReInit = BSTop.ControlContext.ReInit.value
                    End If
                Case "Units", "units"
                    RaiseEvent ACMUnitChange(VarName)
            End Select

        Catch ex As Exception

        End Try

    End Sub

    Private Sub IAspenModelerEvents_OnUserEvent(ByVal sUserString As Object) Implements AspenCustomModelerLibrary.IAspenModelerEvents.OnUserEvent
        'Use this method to receive user defined events from a block or placeholder. 
        'The parameter "sUserString" provides the user event string

        Dim runtime As Double = mvarACMObject.Simulation.Time

        ' The time was read before this Try, so an error while reading it is not reported by the
        ' handler below.
        Try

            Select Case sUserString.ToString

                Case "BSInitStarted"
                    ' While this flag is set, pause, step-complete and user variable-change
                    ' notifications are not processed. It is cleared by BSInitCompletedOK or by a
                    ' rewind/copy-values notification.
                    mACMInitialising = True
                    RaiseEvent ACMRunStart()

                Case "BSInitCompletedOK"
                    mACMInitialising = False
                    ' ACMRunPaused is raised only if the simulator is still in Initialization
                    ' mode.
                    If mvarACMObject.Simulation.RunMode = "Initialization" Then
                        RaiseEvent ACMRunPaused(runtime)
                    End If

                Case "BSInitCompletedNotOK"
                    ' A failed initialisation ends the run. A successful one leaves Running as it
                    ' was.
                    mRunning = False
                    RaiseEvent ACMRunPaused(runtime)


                ' All of these batch notifications map to the one ACMUpdateResults event.
                Case "BSUpdateResults", "BSBatchEnd", "BSStartNextBatch", "BSMultiBatchEnd", "BSStartManualBatch"
                    RaiseEvent ACMUpdateResults()

                Case "BSRestart"

                    BatchNumber = BSTop.ControlContext.BatchNumber.value

                    If runtime <= 0 Then RaiseEvent ACMRewind(runtime)

                Case "BSFittingCompleted", "BSFittingFailed"
                    mRunning = False
                    RaiseEvent ACMRunPaused(runtime)


                    'Invoked by a physical properties list created by a flowsheet wizard
                Case "AspenModeler.PhysicalPropertiesChanged"
                    'Only want to update the species list, not the valve parameters on the data page
                    CType(BSTop.tvwNodeTree.Nodes("Species").Tag, ctlSpecies).HandlePropertiesChange("Dummy")

                    'Initialised control context since operating steps may not have been created yet with correct components
                    BSTop.ControlContext.Reinit.value = True
                    ' Set together with Reinit so the operating steps are rebuilt for the new
                    ' component list.
                    BSTop.ControlContext.UpdateOpSteps.value = True

                    'Initialise operating steps if they have been created already on the data pages
                    If BSTop.tvwNodeTree.Nodes.ContainsKey("Operating Steps") Then CType(BSTop.tvwNodeTree.Nodes("Operating Steps").Tag, ctlOpStepManager).InitialiseFields()

                    'Initialise controller variables since various modules have converged flags created
                    If BSTop.tvwNodeTree.Nodes.ContainsKey("Controllers") Then CType(BSTop.tvwNodeTree.Nodes("Controllers").Tag, ctlNodeManager).InitialiseFields()


            End Select
        Catch ex As Exception

            ' The message, source and stack trace are shown to the user. Handling of the event
            ' stops at the failing case.
            Dim msg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utilities.ABMDlgMsgBox("Unhandled exception during ACM event handling: " & vbCrLf & msg)


        End Try


    End Sub

#End Region

End Class
