' Stand-in for the host's model objects: a block, a structure or a sub-model, made from the
' declarations in BlockModel.txt. Members are reached late-bound by name (ModelMembers.vb holds one
' real member per name the code reaches), by Resolve(path), or indexed: Charge("S1"), Drum(1), T(-1).
' A port's Connection (declared type connections) is the collection of streams connected to it.
Imports System.Collections.Generic

Namespace AspenCustomModelerLibrary

    Partial Public Class ModelObject
        Implements INamed

        Private ReadOnly mApp As AspenCustomModeler
        Private ReadOnly mTemplate As TemplateNode
        Private ReadOnly mName As String
        Private ReadOnly mPath As String
        Private ReadOnly mChildren As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>Names given to RaiseParameterChanged and UpdateVariables, in order.</summary>
        Public ReadOnly ParameterChanges As New List(Of String)

        Friend Sub New(ByVal app As AspenCustomModeler, ByVal template As TemplateNode, ByVal name As String, ByVal path As String)
            mApp = app
            mTemplate = template
            mName = name
            mPath = path
        End Sub

        Friend Shared Function CreateRoot(ByVal app As AspenCustomModeler, ByVal template As TemplateNode, ByVal name As String, ByVal path As String) As ModelObject
            Return New ModelObject(app, template, name, path)
        End Function

        Public ReadOnly Property Application As AspenCustomModeler
            Get
                Return mApp
            End Get
        End Property

        Public ReadOnly Property ActiveDocument As Document
            Get
                Return mApp.ActiveDocument
            End Get
        End Property

        Public ReadOnly Property Name As String Implements INamed.Name
            Get
                Return mName
            End Get
        End Property

        Public Function GetPath(Optional ByVal dummy As Object = Nothing) As String
            Return mPath
        End Function

        Public Overrides Function ToString() As String
            Return mPath
        End Function

        ''' <summary>The member <paramref name="name"/> with these keys, made from its declaration on first use.</summary>
        Public Function Member(ByVal name As String, ByVal keys As Object()) As Object
            Dim ks(keys.Length - 1) As String
            For i As Integer = 0 To keys.Length - 1
                ks(i) = PathSegment.KeyText(keys(i))
            Next
            Return ChildOf(name, ks)
        End Function

        ''' <summary>Writing to a member writes the variable's value (as a COM default property put does).</summary>
        Public Sub SetMember(ByVal name As String, ByVal keys As Object(), ByVal value As Object)
            Dim o As Object = Member(name, keys)
            Dim v As Variable = TryCast(o, Variable)
            If v Is Nothing Then Throw New HostException(mPath & "." & name & " is not a variable")
            v.Value() = value
        End Sub

        Private Function ChildOf(ByVal name As String, ByVal keys As String()) As Object
            Dim key As String = PathSegment.Text(name, keys)
            Dim o As Object = Nothing
            If mChildren.TryGetValue(key, o) Then Return o
            Dim t As TemplateNode = mTemplate.Child(name, keys.Length)
            If t Is Nothing Then Throw New HostException(mPath & "." & key & " does not exist")
            Dim seg As String = PathSegment.Text(t.Name, keys)
            Dim p As String = mPath & "." & seg
            If t.Decl IsNot Nothing AndAlso t.Decl.Type = "connections" Then
                o = New HostSet
            ElseIf t.Decl IsNot Nothing Then
                o = Variable.Create(mApp, t.Decl, p)
            Else
                o = New ModelObject(mApp, t, seg, p)
            End If
            mChildren(key) = o
            Return o
        End Function

        ''' <summary>A path below this object: dotted names with optional keys, e.g. OpStep("S1").Change(2).Loc.</summary>
        Public Function Resolve(ByVal path As Object) As Object
            Return ResolveSegments(PathSegment.Parse(CStr(path)), CStr(path))
        End Function

        Friend Function ResolveSegments(ByVal segs As List(Of PathSegment), ByVal path As String) As Object
            Dim cur As Object = Me
            For Each seg As PathSegment In segs
                Dim m As ModelObject = TryCast(cur, ModelObject)
                If m Is Nothing Then Throw New HostException("Cannot resolve " & path & " in " & mPath)
                cur = m.ChildOf(seg.Name, seg.Keys)
            Next
            Return cur
        End Function

        Public Function NewStringSet(Optional ByVal dummy As Object = Nothing) As HostSet
            Return New HostSet
        End Function

        Public Function NewIntegerSet(Optional ByVal dummy As Object = Nothing) As HostSet
            Return New HostSet
        End Function

        Public Sub RaiseParameterChanged(ByVal name As Object)
            ParameterChanges.Add(CStr(name))
        End Sub

        ''' <summary>
        ''' The host's refresh of the variables under each path, recorded. A controller's, Cont("X")...,
        ''' gives its set point and process variable the base unit of the quantity its PV type names,
        ''' its output that of its OP type (the types the controller page sets under ContParam("X")).
        ''' </summary>
        Public Sub UpdateVariables(ByVal ParamArray paths As Object())
            For Each p As Object In paths
                ParameterChanges.Add(CStr(p))
                Dim seg As PathSegment = PathSegment.Parse(CStr(p))(0)
                If Not seg.Name.Equals("Cont", StringComparison.OrdinalIgnoreCase) OrElse seg.Keys.Length <> 1 Then Continue For
                Dim param As ModelObject = CType(ChildOf("ContParam", seg.Keys), ModelObject)
                For Each n As String In {"SP", "SPo", "PV", "PVMin", "PVMax", "OP", "OPMin", "OPMax"}
                    Dim unit As String = QuantityUnit(param.Member(If(n.StartsWith("OP"), "OPType", "PVType"), New Object() {}).Value())
                    If unit IsNot Nothing Then CType(CType(ChildOf("Cont", seg.Keys), ModelObject).ChildOf(n, New String() {}), Variable).Rebase(unit)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Words of a controller's PV or OP type, first match first, and the base unit the block's own
        ''' variables of that quantity use ("": none).
        ''' </summary>
        Private Shared ReadOnly QuantityUnits(,) As String = {{"fraction", ""}, {"ratio", ""}, {"t diff", "delta K"}, {"subcooling", "delta K"},
            {"temperature", "C"}, {"pressure", "bar"}, {"level", "m"}, {"duty", "GJ/hr"}, {"mass holdup", "kg"}, {"mole holdup", "kmol"},
            {"volume flow", "m3/hr"}, {"volume", "m3"}, {"mass", "kg/hr"}, {"mol", "kmol/hr"}}

        ''' <summary>The base unit of the quantity a controller's type names; Nothing when it names none.</summary>
        Private Shared Function QuantityUnit(ByVal type As Object) As String
            For i As Integer = 0 To QuantityUnits.GetLength(0) - 1
                If CStr(type).ToLowerInvariant().Contains(QuantityUnits(i, 0)) Then Return QuantityUnits(i, 1)
            Next
            Return Nothing
        End Function

        Public Sub DisableIncrementalUpdate()
            mApp.Simulation.Flowsheet.DisableIncrementalUpdate()
        End Sub

        Public Sub EnableIncrementalUpdate()
            mApp.Simulation.Flowsheet.EnableIncrementalUpdate()
        End Sub

        ''' <summary>The block's check before a configuration change: any declared configuration is a clean switch.</summary>
        Public Sub ValidateConfigSwitch()
            Dim target As String = CStr(Member("NewConfiguration", New Object() {}).Value()).Trim()
            Dim cfg As Variable = CType(Member("Configuration", New Object() {}), Variable)
            Dim ok As Boolean = Array.IndexOf(cfg.Decl.ValidValues, target) >= 0
            SetMember("ConfigSwitchOK", New Object() {}, ok)
            SetMember("ConfigSwitchMsg", New Object() {}, If(ok, "", "Unknown configuration " & target))
        End Sub

        ''' <summary>The block's configuration change: Configuration takes NewConfiguration.</summary>
        Public Sub ExecuteConfigSwitch()
            Dim target As String = CStr(Member("NewConfiguration", New Object() {}).Value()).Trim()
            SetMember("Configuration", New Object() {}, target)
        End Sub

        ''' <summary>Model procedures the block runs on request; the stand-in records the request.</summary>
        Public Sub UpdateStageReactionModel()
            ParameterChanges.Add("UpdateStageReactionModel")
        End Sub

        Public Sub UpdateEfficiencies()
            ParameterChanges.Add("UpdateEfficiencies")
        End Sub

        ''' <summary>
        ''' Variables of this object and of its sub-models already created or declared with fixed
        ''' keys, in name order, named relative to this object (LHHW(1).NAdsTerm), whose relative
        ''' name matches the pattern ("~" or "*": any number of characters, "?": one), with an
        ''' optional spec filter (second argument); the other arguments select kinds and are
        ''' accepted.
        ''' </summary>
        Public Function FindMatchingVariables(ByVal ParamArray args As Object()) As HostSet
            Dim pattern As String = If(args.Length > 0, CStr(args(0)), "~")
            Dim spec As String = If(args.Length > 1, CStr(args(1)), "")
            Dim result As New HostSet
            CollectVariables(pattern, spec, mPath.Length + 1, result)
            Return result
        End Function

        Private Sub CollectVariables(ByVal pattern As String, ByVal spec As String, ByVal cut As Integer, ByVal result As HostSet)
            For Each t As TemplateNode In mTemplate.Children.Values
                If t.Decl IsNot Nothing AndAlso t.Arity = 0 Then ChildOf(t.Name, New String() {})
                If t.Decl Is Nothing AndAlso t.FixedKeys IsNot Nothing Then ChildOf(t.Name, t.FixedKeys)
            Next
            ' In name order, as two objects of one model list their variables in the same order
            ' whatever order they were first used in.
            For Each o As Object In mChildren.OrderBy(Function(kv) kv.Key, StringComparer.OrdinalIgnoreCase).Select(Function(kv) kv.Value).ToList()
                Dim m As ModelObject = TryCast(o, ModelObject)
                If m IsNot Nothing Then
                    m.CollectVariables(pattern, spec, cut, result)
                    Continue For
                End If
                Dim v As Variable = TryCast(o, Variable)
                If v Is Nothing Then Continue For
                Dim local As String = v.Name.Substring(cut)
                If pattern <> "~" AndAlso pattern <> "*" AndAlso Not (local Like pattern.Replace("~", "*").Replace("[", "[[]")) Then Continue For
                If spec <> "" AndAlso Not String.Equals(v.Spec, spec, StringComparison.OrdinalIgnoreCase) Then Continue For
                result.AddValues(v)
            Next
        End Sub

        ''' <summary>
        ''' The sets the block's model keeps from others (Nothing for any other name): AllChargeStreams
        ''' holds ChargeStreams and, with UseExternalStreams, ExternalChargeStreams; DefaultControllers the
        ''' drum level controllers (DrumLevel, or DrumLevel1 and DrumLevel2 with two liquids) while a reflux
        ''' drum is required and pressures are calculated; Controllers holds UserControllers and DefaultControllers.
        ''' NStageAct, the active stage count, is kept the same way: 1 for a Pot, 2 for a Pot + overhead
        ''' condenser (condenser and pot), NStage for a Batch distillation column.
        ''' </summary>
        Friend Function DerivedSet(ByVal name As String) As Object
            Dim s As HostSet
            Select Case name.ToLowerInvariant()
                Case "allchargestreams"
                    s = CType(Member("ChargeStreams", New Object() {}), Variable).Value()
                    If CBool(Member("UseExternalStreams", New Object() {}).Value()) Then
                        For Each e As Object In CType(Member("ExternalChargeStreams", New Object() {}), Variable).Value()
                            s.AddValues(e)
                        Next
                    End If
                Case "defaultcontrollers"
                    s = New HostSet
                    If CStr(Member("RefluxDrum", New Object() {}).Value()) = "Yes" AndAlso CStr(Member("PressureHoldups", New Object() {}).Value()) = "Calculated" Then
                        If CStr(Member("ValidPhases", New Object() {}).Value()) = "Vapor-Liquid" Then
                            s.AddValues("DrumLevel")
                        Else
                            s.AddValues("DrumLevel1")
                            s.AddValues("DrumLevel2")
                        End If
                    End If
                Case "controllers"
                    s = CType(Member("UserControllers", New Object() {}), Variable).Value()
                    For Each e As Object In DerivedSet("DefaultControllers")
                        s.AddValues(e)
                    Next
                Case "nstageact"
                    Dim configuration As String = CStr(Member("Configuration", New Object() {}).Value())
                    If configuration = "Pot" Then Return 1
                    If configuration = "Pot + overhead condenser" Then Return 2
                    Return Member("NStage", New Object() {}).Value()
                Case Else
                    Return Nothing
            End Select
            Return s
        End Function

        ''' <summary>The host moved simulated time: a block with CurrentTime shows it.</summary>
        Friend Sub SetTime(ByVal time As Double)
            If mTemplate.Child("CurrentTime", 0) IsNot Nothing Then SetMember("CurrentTime", New Object() {}, time)
        End Sub
    End Class

End Namespace
