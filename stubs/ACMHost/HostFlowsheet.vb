' Stand-in for the host's flowsheet: its blocks, the reaction-model structures, physical
' properties (components, component lists and their OPSET option), forms, tasks and library
' scripts. Library scripts, forms, plots and the properties file editor and import can't be had:
' those calls are recorded and return.
Imports System.Collections.Generic

Namespace AspenCustomModelerLibrary

    Public Class Flowsheet
        Private ReadOnly mApp As AspenCustomModeler
        Private ReadOnly mBlocks As New List(Of ModelObject)
        Private ReadOnly mContainers As New HostSet
        Private ReadOnly mProperties As PhysicalProperties
        Friend ReadOnly FormNames As New HostSet
        Public ReadOnly TaskList As New HostSet

        Friend Sub New(ByVal app As AspenCustomModeler)
            mApp = app
            mProperties = New PhysicalProperties(app)
            mContainers.AddValues(New StructureContainer(app, "Reactions"))
        End Sub

        ''' <summary>Adds a block of the BatchSep model (declared in the stand-in's data file) named <paramref name="name"/>.</summary>
        Public Function AddBlock(ByVal name As String) As ModelObject
            Dim b As ModelObject = ModelObject.CreateRoot(mApp, ModelTemplates.Block, name, name)
            mBlocks.Add(b)
            mApp.Notify(Sub(s) s.OnNewBlock(name))
            Return b
        End Function

        Friend ReadOnly Property BlockList As IList(Of ModelObject)
            Get
                Return mBlocks
            End Get
        End Property

        Public Function Blocks(Optional ByVal key As Object = Nothing) As Object
            Dim s As New HostSet(mBlocks)
            If key Is Nothing Then Return s
            Return s(key)
        End Function

        Public Sub RemoveBlock(ByVal name As Object)
            If mBlocks.RemoveAll(Function(b) String.Equals(b.Name, CStr(name), StringComparison.OrdinalIgnoreCase)) > 0 Then
                mApp.Notify(Sub(s) s.OnDeletedBlock(CStr(name)))
            End If
        End Sub

        ''' <summary>A full path: a block name or "Reactions" first, then the path inside it.</summary>
        Public Function Resolve(ByVal path As Object) As Object
            Dim segs As List(Of PathSegment) = PathSegment.Parse(CStr(path))
            If segs.Count = 0 Then Throw New HostException("Empty path")
            Dim first As PathSegment = segs(0)
            Dim root As Object = Nothing
            If first.Keys.Length = 0 AndAlso String.Equals(first.Name, "Reactions", StringComparison.OrdinalIgnoreCase) Then
                root = Reactions
            Else
                For Each b As ModelObject In mBlocks
                    If first.Keys.Length = 0 AndAlso String.Equals(b.Name, first.Name, StringComparison.OrdinalIgnoreCase) Then root = b
                Next
            End If
            If root Is Nothing Then Throw New HostException("Cannot resolve " & CStr(path))
            segs.RemoveAt(0)
            If segs.Count = 0 Then Return root
            If TypeOf root Is StructureContainer Then
                Dim s As ModelObject = CType(root, StructureContainer).Resolve(segs(0).Name)
                segs.RemoveAt(0)
                If segs.Count = 0 Then Return s
                Return s.ResolveSegments(segs, CStr(path))
            End If
            Return CType(root, ModelObject).ResolveSegments(segs, CStr(path))
        End Function

        Public ReadOnly Property Reactions As StructureContainer
            Get
                Return CType(mContainers("Reactions"), StructureContainer)
            End Get
        End Property

        Public Function StructureContainers(Optional ByVal key As Object = Nothing) As Object
            If key Is Nothing Then Return mContainers
            Return mContainers(key)
        End Function

        Public Function AddStructureContainer(ByVal name As Object) As Object
            If Not mContainers.Contains(New StructureContainer(mApp, CStr(name))) Then mContainers.AddValues(New StructureContainer(mApp, CStr(name)))
            Return mContainers(CStr(name))
        End Function

        Public ReadOnly Property Properties As PhysicalProperties
            Get
                Return mProperties
            End Get
        End Property

        ''' <summary>The host's library scripts can't be had: the call is recorded and returns.</summary>
        Public Function InvokeLibraryScript(ByVal ParamArray args As Object()) As Object
            mApp.Record("InvokeLibraryScript", args)
            Return Nothing
        End Function

        Public Function Forms(Optional ByVal key As Object = Nothing) As Object
            If key Is Nothing Then Return FormNames
            Return FormNames(key)
        End Function

        Public ReadOnly Property Tasks As HostSet
            Get
                Return TaskList
            End Get
        End Property

        Public Sub DeleteTask(ByVal name As Object)
            TaskList.RemoveValues(CStr(name))
        End Sub

        ''' <summary>The stand-in applies every write at once, so holding incremental updates back changes nothing.</summary>
        Public Sub DisableIncrementalUpdate()
        End Sub

        Public Sub EnableIncrementalUpdate()
        End Sub
    End Class

    ''' <summary>A flowsheet container of structures; "Reactions" holds one reaction-model structure per name.</summary>
    Public Class StructureContainer
        Implements INamed
        Private ReadOnly mApp As AspenCustomModeler
        Private ReadOnly mName As String
        Private ReadOnly mStructures As New HostSet

        Friend Sub New(ByVal app As AspenCustomModeler, ByVal name As String)
            mApp = app
            mName = name
        End Sub

        Public ReadOnly Property Name As String Implements INamed.Name
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property Structures As HostSet
            Get
                Return mStructures
            End Get
        End Property

        ''' <summary>Adds a structure of the type declared in the data file (ARTRxnCfg) unless one of that name exists.</summary>
        Public Function AddStructure(ByVal typeName As Object, ByVal name As Object) As Object
            If mStructures.Contains(CStr(name)) Then Return mStructures(CStr(name))
            Dim t As TemplateNode = ModelTemplates.Structure(CStr(typeName))
            Dim s As ModelObject = ModelObject.CreateRoot(mApp, t, CStr(name), mName & "." & CStr(name))
            mStructures.AddValues(s)
            Return s
        End Function

        Public Sub RemoveStructure(ByVal name As Object)
            mStructures.RemoveValues(CStr(name))
        End Sub

        ''' <summary>The structure of that name; one is made on first use, as every reaction model has one.</summary>
        Public Function Resolve(ByVal name As Object) As ModelObject
            Dim n As String = CStr(name).Trim()
            If n.Length > 1 AndAlso n.StartsWith("""") AndAlso n.EndsWith("""") Then n = n.Substring(1, n.Length - 2)
            If Not mStructures.Contains(n) Then AddStructure("ARTRxnCfg", n)
            Return CType(mStructures(n), ModelObject)
        End Function
    End Class

    ''' <summary>Physical properties of the flowsheet: its components and named component lists.</summary>
    Public Class PhysicalProperties
        Private ReadOnly mComponents As New HostSet
        Private ReadOnly mLists As New Dictionary(Of String, ComponentListObject)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly mApp As AspenCustomModeler

        Friend Sub New(ByVal app As AspenCustomModeler)
            mApp = app
            AddComponentList("Default")
        End Sub

        ''' <summary>Sets the flowsheet's components and fills the Default list with them.</summary>
        Public Sub SetComponents(ByVal names As IEnumerable)
            mComponents.Clear()
            For Each n As Object In names
                mComponents.AddValues(CStr(n))
            Next
            mLists("Default").Components = mComponents
        End Sub

        Public Function Components(Optional ByVal dummy As Object = Nothing) As HostSet
            Return mComponents
        End Function

        ''' <summary>A defined list; an undefined name throws, as in the host.</summary>
        Public Function ComponentList(ByVal name As Object) As ComponentListObject
            Dim l As ComponentListObject = Nothing
            If Not mLists.TryGetValue(CStr(name), l) Then Throw New HostException("Component list " & CStr(name) & " is not defined")
            Return l
        End Function

        Public ReadOnly Property ComponentListNames As HostSet
            Get
                Return New HostSet(mLists.Keys)
            End Get
        End Property

        Public Function AddComponentList(ByVal name As Object, Optional ByVal isComponentSet As Object = False) As ComponentListObject
            Dim l As ComponentListObject = Nothing
            If Not mLists.TryGetValue(CStr(name), l) Then
                l = New ComponentListObject(CStr(name))
                mLists(CStr(name)) = l
            End If
            l.IsComponentSet = CBool(isComponentSet)
            Return l
        End Function

        ''' <summary>The host's properties editor and file import can't be had: the calls are recorded and return.</summary>
        Public Sub EditEmbeddedPropertiesFile()
            mApp.Record("EditEmbeddedPropertiesFile")
        End Sub

        Public Sub ImportPropertiesFile(ByVal path As Object)
            mApp.Record("ImportPropertiesFile", path)
        End Sub
    End Class

    ''' <summary>A named component list: its components (assigning copies them), IsComponentSet and options such as OPSET.</summary>
    Public Class ComponentListObject
        Implements INamed
        Private ReadOnly mName As String
        Private ReadOnly mComponents As New HostSet
        Private ReadOnly mOptions As New Dictionary(Of String, HostSet)(StringComparer.OrdinalIgnoreCase)
        Public Property IsComponentSet As Boolean

        Friend Sub New(ByVal name As String)
            mName = name
            mOptions("OPSET") = New HostSet(New String() {"IDEAL"})
        End Sub

        Public ReadOnly Property Name As String Implements INamed.Name
            Get
                Return mName
            End Get
        End Property

        Public Property Components As Object
            Get
                Return mComponents
            End Get
            Set(ByVal value As Object)
                Dim copy As New HostSet(CType(value, IEnumerable))
                mComponents.Clear()
                For Each c As Object In copy
                    mComponents.AddValues(CStr(c))
                Next
            End Set
        End Property

        ''' <summary>An option's values (OPSET: the property method); setting replaces them.</summary>
        Public Property [Option](ByVal name As Object) As Object
            Get
                Dim s As HostSet = Nothing
                If Not mOptions.TryGetValue(CStr(name), s) Then
                    s = New HostSet
                    mOptions(CStr(name)) = s
                End If
                Return s
            End Get
            Set(ByVal value As Object)
                If TypeOf value Is String Then
                    mOptions(CStr(name)) = New HostSet(New String() {CStr(value)})
                Else
                    mOptions(CStr(name)) = New HostSet(CType(value, IEnumerable))
                End If
            End Set
        End Property
    End Class

End Namespace
