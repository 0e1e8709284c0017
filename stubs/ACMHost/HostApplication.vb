' Stand-in for the host modelling program ("ACM" in the code) that creates the control and hands it
' its model block: the application object, its events interface, the simulation with its run
' control, the flowsheet, physical properties and documents. Written from what src calls; the
' namespace is the one src/ACMEventHandler.vb imports.
Imports System.Collections.Generic

Namespace AspenCustomModelerLibrary

    ''' <summary>The notifications the host sends to an event sink (19 methods, as the sink implements them).</summary>
    Public Interface IAspenModelerEvents
        Sub OnDeletedBlock(ByVal sBlockName As Object)
        Sub OnDeletedStream(ByVal sStreamName As Object)
        Sub OnHasQuit()
        Sub OnHasSaved()
        Sub OnNew()
        Sub OnNewBlock(ByVal sBlockName As Object)
        Sub OnNewStream(ByVal sStreamName As Object)
        Sub OnOpened(ByVal sPath As Object)
        Sub OnRewindorCopyValues()
        Sub OnRunModeChanged(ByVal sRunMode As Object)
        Sub OnRunPaused()
        Sub OnRunStarted()
        Sub OnSavedAs(ByVal sPath As Object)
        Sub OnStepComplete()
        Sub OnStreamConnected(ByVal sStreamName As Object)
        Sub OnStreamDisconnected(ByVal sStreamName As Object)
        Sub OnUomSetChanged(ByVal sUomSetName As Object)
        Sub OnUserChangedVariable(ByVal sVariableName As Object, ByVal sAttributeName As Object)
        Sub OnUserEvent(ByVal sUserString As Object)
    End Interface

    ''' <summary>A call the stand-in cannot carry out (scripts, plots, form views...): recorded, then it returns.</summary>
    Public Class HostCall
        Public ReadOnly Target As String
        Public ReadOnly Arguments As Object()
        Public Sub New(ByVal target As String, ByVal arguments As Object())
            Me.Target = target
            Me.Arguments = arguments
        End Sub
        Public Overrides Function ToString() As String
            Dim parts As New List(Of String)
            For Each a As Object In Arguments
                parts.Add(CStr(If(a Is Nothing, "", a.ToString())))
            Next
            Return Target & "(" & String.Join(", ", parts.ToArray()) & ")"
        End Function
    End Class

    ''' <summary>The host application object (ControlContext.Application).</summary>
    Public Class AspenCustomModeler
        ''' <summary>The name the stand-in answers with; any name but the flowsheet host's runs the control standalone.</summary>
        Public Const StandInName As String = "Host stand-in"

        Private ReadOnly mSinks As New List(Of IAspenModelerEvents)
        Private ReadOnly mSimulation As Simulation
        Private ReadOnly mDocument As Document

        Public Property AppName As String = StandInName
        Public Property Version As String = "38.0"
        ''' <summary>Everything written with Msg, in order (the host's message window).</summary>
        Public ReadOnly Messages As New List(Of String)
        ''' <summary>Every call the stand-in only records (library scripts, plots, form views, help).</summary>
        Public ReadOnly Calls As New List(Of HostCall)

        Public Sub New()
            mDocument = New Document(Me)
            mSimulation = New Simulation(Me)
        End Sub

        Public ReadOnly Property Simulation As Simulation
            Get
                Return mSimulation
            End Get
        End Property

        Public ReadOnly Property ActiveDocument As Document
            Get
                Return mDocument
            End Get
        End Property

        Public Sub Msg(ByVal text As Object)
            Messages.Add(CStr(text))
        End Sub

        Public Sub AddEventSink(ByVal sink As Object)
            Dim s As IAspenModelerEvents = CType(sink, IAspenModelerEvents)
            If Not mSinks.Contains(s) Then mSinks.Add(s)
        End Sub

        Public Sub RemoveEventSink(ByVal sink As Object)
            mSinks.Remove(TryCast(sink, IAspenModelerEvents))
        End Sub

        Public ReadOnly Property EventSinks As IList(Of IAspenModelerEvents)
            Get
                Return mSinks.AsReadOnly()
            End Get
        End Property

        ''' <summary>Calls every registered sink through the interface (on the caller's thread: the host calls it on the UI thread).</summary>
        Public Sub Notify(ByVal action As Action(Of IAspenModelerEvents))
            For Each s As IAspenModelerEvents In mSinks.ToArray()
                action(s)
            Next
        End Sub

        Friend Function Record(ByVal target As String, ByVal ParamArray args As Object()) As HostCall
            Dim c As New HostCall(target, args)
            Calls.Add(c)
            Return c
        End Function
    End Class

    ''' <summary>The document open in the host: its name and file, plots and forms.</summary>
    Public Class Document
        Private ReadOnly mApp As AspenCustomModeler
        Public Property Name As String = "BatchSep"
        Public Property FullName As String = "BatchSep.acmf"

        Friend Sub New(ByVal app As AspenCustomModeler)
            mApp = app
        End Sub

        ''' <summary>Plots can't be had: the call is recorded and no plot is returned.</summary>
        Public Function GetPlot(ByVal name As Object) As Object
            mApp.Record("GetPlot", name)
            Return Nothing
        End Function

        Public Sub DeleteForm(ByVal name As Object)
            mApp.Record("DeleteForm", name)
            mApp.Simulation.Flowsheet.FormNames.RemoveValues(name)
        End Sub
    End Class

    ''' <summary>Solver options of the simulation (read as text by the solver options page).</summary>
    Public Class SimulationOptions
        Public Property Integrator As String = "ImplicitEuler"
        Public Property EstimationSolver As String = "2"
        Public Property EstimationPrintlevel As String = "Medium"
        Public ReadOnly OpenNLPEstSolverParameters As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {{"PrintLevel", "Errors Only"}}
    End Class

    Public Class OutputLogger
        Private ReadOnly mApp As AspenCustomModeler
        Friend Sub New(ByVal app As AspenCustomModeler)
            mApp = app
        End Sub
        Public Sub ClearWindow()
            mApp.Messages.Clear()
        End Sub
    End Class

    ''' <summary>
    ''' The simulation: time, run mode, options, the flowsheet and the run control a host has
    ''' (run, pause, step, rewind, user events), each telling the event sinks.
    ''' </summary>
    Public Class Simulation
        Private ReadOnly mApp As AspenCustomModeler
        Private ReadOnly mFlowsheet As Flowsheet
        Private ReadOnly mOptions As New SimulationOptions
        Private ReadOnly mLogger As OutputLogger
        Private ReadOnly mTypes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private mRunMode As String = "Dynamic"
        Private WithEvents mTimer As Timer

        Public Property Time As Double = 0.0
        ''' <summary>Simulated time one step moves on (the communication interval, in hours).</summary>
        Public Property StepSize As Double = 0.1
        Public Property EndTime As Double = 10.0
        Public ReadOnly Property Running As Boolean
            Get
                Return mTimer IsNot Nothing AndAlso mTimer.Enabled
            End Get
        End Property

        Friend Sub New(ByVal app As AspenCustomModeler)
            mApp = app
            mLogger = New OutputLogger(app)
            mFlowsheet = New Flowsheet(app)
        End Sub

        Public ReadOnly Property Flowsheet As Flowsheet
            Get
                Return mFlowsheet
            End Get
        End Property

        Public ReadOnly Property Options As SimulationOptions
            Get
                Return mOptions
            End Get
        End Property

        Public ReadOnly Property OutputLogger As OutputLogger
            Get
                Return mLogger
            End Get
        End Property

        ''' <summary>Setting the run mode tells the sinks (OnRunModeChanged).</summary>
        Public Property RunMode As String
            Get
                Return mRunMode
            End Get
            Set(ByVal value As String)
                If value = mRunMode Then Return
                mRunMode = value
                mApp.Notify(Sub(s) s.OnRunModeChanged(value))
            End Set
        End Property

        Public Sub LaunchFormView(ByVal name As Object)
            mApp.Record("LaunchFormView", name)
        End Sub

        Public Sub CloseFormView(ByVal name As Object)
            mApp.Record("CloseFormView", name)
        End Sub

        Public Function Create2DPlot(ByVal ParamArray args As Object()) As Object
            mApp.Record("Create2DPlot", args)
            If args.Length > 0 Then mFlowsheet.FormNames.AddValues(New FlowsheetItem(CStr(args(0))))
            Return Nothing
        End Function

        Public Function Create2DProfilePlot(ByVal ParamArray args As Object()) As Object
            mApp.Record("Create2DProfilePlot", args)
            If args.Length > 0 Then mFlowsheet.FormNames.AddValues(New FlowsheetItem(CStr(args(0))))
            Return Nothing
        End Function

        Public Sub ShowContextHelp(ByVal helpNamespace As Object, ByVal topic As Object)
            mApp.Record("ShowContextHelp", helpNamespace, topic)
        End Sub

        ''' <summary>Replaces the text of an existing model type; throws when there is no such type.</summary>
        Public Sub SetTypeText(ByVal typeName As String, ByVal text As String)
            If Not mTypes.ContainsKey(typeName) Then Throw New HostException("Type " & typeName & " does not exist")
            mTypes(typeName) = text
        End Sub

        Public Sub CreateType(ByVal typeName As String, ByVal text As String)
            mTypes(typeName) = text
        End Sub

        Public Sub RemoveType(ByVal typeName As String)
            mTypes.Remove(typeName)
        End Sub

        ''' <summary>
        ''' The host's compiler can't be had: a type compiles when it exists and its brackets and
        ''' quotes balance.
        ''' </summary>
        Public Sub CompileType(ByVal typeName As String)
            Dim text As String = Nothing
            If Not mTypes.TryGetValue(typeName, text) Then Throw New HostException("Type " & typeName & " does not exist")
            Dim depth As Integer = 0
            Dim quotes As Integer = 0
            For Each c As Char In text
                If c = """"c Then quotes += 1
                If quotes Mod 2 = 0 Then
                    If c = "("c Then depth += 1
                    If c = ")"c Then depth -= 1
                    If depth < 0 Then Exit For
                End If
            Next
            If depth <> 0 OrElse quotes Mod 2 <> 0 Then Throw New HostException("Type " & typeName & " failed to compile")
        End Sub

        ''' <summary>Rewinds to time zero: stops a run and tells the sinks (OnRewindorCopyValues).</summary>
        Public Sub Reset()
            Rewind()
        End Sub

        ''' <summary>Stops a run in progress, as the host's interrupt does.</summary>
        Public Sub Interrupt(Optional ByVal wait As Object = Nothing)
            If Running Then Pause()
        End Sub

        ''' <summary>Starts a run: the sinks hear OnRunStarted, then one OnStepComplete per step until Pause or EndTime.</summary>
        Public Sub Run()
            If Running Then Return
            mApp.Notify(Sub(s) s.OnRunStarted())
            If mTimer Is Nothing Then mTimer = New Timer With {.Interval = 200}
            mTimer.Start()
        End Sub

        Public Sub Pause()
            If mTimer IsNot Nothing Then mTimer.Stop()
            mApp.Notify(Sub(s) s.OnRunPaused())
        End Sub

        ''' <summary>One step: started, moved on by StepSize, step complete, paused.</summary>
        Public Sub [Step]()
            If Running Then Return
            mApp.Notify(Sub(s) s.OnRunStarted())
            Advance()
            mApp.Notify(Sub(s) s.OnRunPaused())
        End Sub

        Public Sub Rewind()
            If mTimer IsNot Nothing Then mTimer.Stop()
            Time = 0.0
            For Each b As ModelObject In mFlowsheet.BlockList
                b.SetTime(Time)
            Next
            mApp.Notify(Sub(s) s.OnRewindorCopyValues())
        End Sub

        ''' <summary>A user event sent by a block or script (BSUpdateResults, BSBatchEnd, ...).</summary>
        Public Sub RaiseUserEvent(ByVal text As String)
            mApp.Notify(Sub(s) s.OnUserEvent(text))
        End Sub

        ''' <summary>A variable changed by the user in the host: the name is sent with its block prefix.</summary>
        Public Sub RaiseUserChangedVariable(ByVal path As String, Optional ByVal attribute As String = "Value")
            mApp.Notify(Sub(s) s.OnUserChangedVariable(path, attribute))
        End Sub

        Public Sub RaiseUomSetChanged(ByVal setName As String)
            mApp.Notify(Sub(s) s.OnUomSetChanged(setName))
        End Sub

        Private Sub Advance()
            Time = Math.Round(Time + StepSize, 10)
            For Each b As ModelObject In mFlowsheet.BlockList
                b.SetTime(Time)
            Next
            mApp.Notify(Sub(s) s.OnStepComplete())
        End Sub

        Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
            Advance()
            If Time >= EndTime Then Pause()
        End Sub
    End Class

End Namespace
