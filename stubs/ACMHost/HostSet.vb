' Stand-in for the host's collections (sets of names or numbers, component lists, forms, tasks,
' structure containers, variables found by a search): 1-based Item, Count, For Each, and for sets
' AddValues/RemoveValues.
Imports System.Collections.Generic

Namespace AspenCustomModelerLibrary

    ''' <summary>A failure the host reports (a bad path, a missing type or list): a SystemException, as COM errors are.</summary>
    Public Class HostException
        Inherits InvalidOperationException
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class HostSet
        Implements IEnumerable

        Private ReadOnly mItems As New List(Of Object)

        Public Sub New()
        End Sub

        Public Sub New(ByVal values As IEnumerable)
            If values IsNot Nothing Then
                For Each v As Object In values
                    mItems.Add(v)
                Next
            End If
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        ''' <summary>A number is a 1-based position; text is the name of an element (its Name, or the element itself).</summary>
        Default Public ReadOnly Property Item(ByVal key As Object) As Object
            Get
                If IsNumericKey(key) Then
                    Dim i As Integer = CInt(key)
                    If i < 1 OrElse i > mItems.Count Then Throw New HostException("Index " & i & " is out of range")
                    Return mItems(i - 1)
                End If
                Dim k As String = CStr(key)
                For Each v As Object In mItems
                    If String.Equals(ElementName(v), k, StringComparison.OrdinalIgnoreCase) Then Return v
                Next
                Throw New HostException("No element " & k)
            End Get
        End Property

        Public Sub AddValues(ByVal value As Object)
            If Not Contains(value) Then mItems.Add(value)
        End Sub

        Public Sub RemoveValues(ByVal value As Object)
            For i As Integer = mItems.Count - 1 To 0 Step -1
                If SameElement(mItems(i), value) Then mItems.RemoveAt(i)
            Next
        End Sub

        Public Function Contains(ByVal value As Object) As Boolean
            For Each v As Object In mItems
                If SameElement(v, value) Then Return True
            Next
            Return False
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.ToArray().GetEnumerator()
        End Function

        Friend Sub Clear()
            mItems.Clear()
        End Sub

        Public Overrides Function ToString() As String
            Dim parts As New List(Of String)
            For Each v As Object In mItems
                parts.Add(ElementName(v))
            Next
            Return "[" & String.Join(", ", parts.ToArray()) & "]"
        End Function

        Private Shared Function SameElement(ByVal a As Object, ByVal b As Object) As Boolean
            Return String.Equals(ElementName(a), ElementName(b), StringComparison.Ordinal)
        End Function

        Friend Shared Function IsNumericKey(ByVal key As Object) As Boolean
            Return TypeOf key Is Integer OrElse TypeOf key Is Short OrElse TypeOf key Is Long OrElse
                TypeOf key Is Double OrElse TypeOf key Is Single OrElse TypeOf key Is Decimal OrElse TypeOf key Is Byte
        End Function

        Friend Shared Function ElementName(ByVal v As Object) As String
            If v Is Nothing Then Return ""
            Dim n As INamed = TryCast(v, INamed)
            If n IsNot Nothing Then Return n.Name
            Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>Something a collection can find by name.</summary>
    Public Interface INamed
        ReadOnly Property Name As String
    End Interface

    ''' <summary>A named entry of the flowsheet: a form or a task.</summary>
    Public Class FlowsheetItem
        Implements INamed
        Private ReadOnly mName As String
        Public Property IsEventTask As Boolean
        Public Sub New(ByVal name As String, Optional ByVal isEventTask As Boolean = False)
            mName = name
            Me.IsEventTask = isEventTask
        End Sub
        Public ReadOnly Property Name As String Implements INamed.Name
            Get
                Return mName
            End Get
        End Property
    End Class

End Namespace
