' Stand-in for the KINPROCLib kinetics object model (a COM library): the collections.
' Written from the callers in src. Like COM collections they count from 1, match names without
' regard to case (the first match wins), raise an error for a missing name or index, and hold
' references (Add never copies). For Each walks a snapshot in insertion order, so a loop body
' may change the collection.

Namespace KINPROCLib

    Friend Module CollHelp
        Friend Function SameName(ByVal a As String, ByVal b As String) As Boolean
            Return String.Equals(If(a, ""), If(b, ""), StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>Zero-based position of a 1-based index, a String key meaning a name.</summary>
        Friend Function Position(Of T)(ByVal items As List(Of T), ByVal key As Object, ByVal getName As Func(Of T, String)) As Integer
            If TypeOf key Is String Then
                Dim name As String = CStr(key)
                For i As Integer = 0 To items.Count - 1
                    If SameName(getName(items(i)), name) Then Return i
                Next
                Throw New ArgumentException("Item not found in collection: " & name)
            End If
            Dim index As Integer = Convert.ToInt32(key)
            If index < 1 OrElse index > items.Count Then
                Throw New ArgumentOutOfRangeException("Index", index, "Index out of range (collection has " & items.Count & " items)")
            End If
            Return index - 1
        End Function
    End Module

    ''' <summary>Strings. Adding one already held (any case) adds nothing and returns its index.</summary>
    Public Class StrColl
        Implements IEnumerable
        Private ReadOnly m_Items As New List(Of String)

        Public ReadOnly Property Count As Integer
            Get
                Return m_Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As String
            Get
                Return m_Items(Position(m_Items, Index, Function(s) s))
            End Get
        End Property

        ''' <summary>Returns the 1-based position of the string.</summary>
        Public Function Add(ByVal Value As String) As Short
            For i As Integer = 0 To m_Items.Count - 1
                If SameName(m_Items(i), Value) Then Return CShort(i + 1)
            Next
            m_Items.Add(Value)
            Return CShort(m_Items.Count)
        End Function

        Public Sub RemoveAll()
            m_Items.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New List(Of String)(m_Items).GetEnumerator()
        End Function
    End Class

    ''' <summary>Variables keyed by Name. Adding a name already held adds nothing and returns its index.</summary>
    Public Class VarColl
        Implements IEnumerable
        Private ReadOnly m_Items As New List(Of Var)

        Public ReadOnly Property Count As Integer
            Get
                Return m_Items.Count
            End Get
        End Property

        ''' <summary>A number is a 1-based index, a String is a name.</summary>
        Default Public ReadOnly Property Item(ByVal IndexOrName As Object) As Var
            Get
                Return m_Items(Position(m_Items, IndexOrName, Function(v) v.Name))
            End Get
        End Property

        Public Function Add(ByVal Value As Var) As Short
            Dim found As Integer = Find(Value.Name)
            If found >= 0 Then Return CShort(found + 1)
            m_Items.Add(Value)
            Return CShort(m_Items.Count)
        End Function

        Public Function AddVar(ByVal Name As String, Optional ByVal Value As Object = Nothing) As Short
            Dim found As Integer = Find(Name)
            If found >= 0 Then Return CShort(found + 1)
            Dim v As New Var
            v.Name = Name
            v.Value = Value
            m_Items.Add(v)
            Return CShort(m_Items.Count)
        End Function

        Public Sub Remove(ByVal IndexOrName As Object)
            m_Items.RemoveAt(Position(m_Items, IndexOrName, Function(v) v.Name))
        End Sub

        Public Sub RemoveAll()
            m_Items.Clear()
        End Sub

        ''' <summary>Zero-based position of the name, or -1.</summary>
        Friend Function Find(ByVal Name As String) As Integer
            For i As Integer = 0 To m_Items.Count - 1
                If SameName(m_Items(i).Name, Name) Then Return i
            Next
            Return -1
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New List(Of Var)(m_Items).GetEnumerator()
        End Function
    End Class

    ''' <summary>Reactions in order; the same name may occur twice (the first match wins a lookup).</summary>
    Public Class RxnCollection
        Implements IEnumerable
        Private ReadOnly m_Items As New List(Of Rxn)

        Public ReadOnly Property Count As Integer
            Get
                Return m_Items.Count
            End Get
        End Property

        ''' <summary>A number is a 1-based index, a String is a reaction name.</summary>
        Default Public ReadOnly Property Item(ByVal IndexOrName As Object) As Rxn
            Get
                Return m_Items(Position(m_Items, IndexOrName, Function(r) r.Name))
            End Get
        End Property

        Public Function AddRxn(ByVal Value As Rxn) As Short
            m_Items.Add(Value)
            Return CShort(m_Items.Count)
        End Function

        Public Sub Remove(ByVal IndexOrName As Object)
            m_Items.RemoveAt(Position(m_Items, IndexOrName, Function(r) r.Name))
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New List(Of Rxn)(m_Items).GetEnumerator()
        End Function
    End Class

    ''' <summary>The kinetic classes of a module, keyed by Name.</summary>
    Public Class KinClsColl
        Implements IEnumerable
        Private ReadOnly m_Items As New List(Of KinCls)

        Default Public ReadOnly Property Item(ByVal IndexOrName As Object) As KinCls
            Get
                Return m_Items(Position(m_Items, IndexOrName, Function(c) c.Name))
            End Get
        End Property

        Public Function Add(ByVal Value As KinCls) As Short
            m_Items.Add(Value)
            Return CShort(m_Items.Count)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New List(Of KinCls)(m_Items).GetEnumerator()
        End Function
    End Class

    ''' <summary>Per-component stoichiometry entries; a component may occur once per phase.</summary>
    Public Class StoichColl
        Implements IEnumerable
        Private ReadOnly m_Items As New List(Of Stoich)

        ''' <summary>Adds and returns a new entry for the component.</summary>
        Public Function Add(ByVal Component As String) As Stoich
            Dim s As New Stoich
            s.Component = Component
            m_Items.Add(s)
            Return s
        End Function

        Public Sub RemoveAll()
            m_Items.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New List(Of Stoich)(m_Items).GetEnumerator()
        End Function
    End Class

End Namespace
