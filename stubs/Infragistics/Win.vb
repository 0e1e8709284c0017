' Stand-in for the Infragistics.Win assembly: Appearance, ValueList / ValueListItem and the
' enums that src names. An Appearance tells its owner when it changes so that the grid redraws.
Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default] = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum UIElementBorderStyle
        [Default] = 0
        Solid
        Dotted
    End Enum

    Public Enum GradientStyle
        [Default] = 0
        Horizontal
        Vertical
        ForwardDiagonal
    End Enum

    Public Enum GradientAlignment
        [Default] = 0
        Element
    End Enum

    Public Enum HAlign
        [Default] = 0
        Left
    End Enum

    Public Enum TextTrimming
        [Default] = 0
        EllipsisCharacter
    End Enum

    Public Enum HeaderStyle
        [Default] = 0
        WindowsXPCommand
    End Enum

    ''' <summary>Colours and image of a grid part. Setting a property calls Changed.</summary>
    Public Class Appearance
        Private mBackColor As Color = Color.Empty
        Private mForeColor As Color = Color.Empty

        ''' <summary>Set by the owner (cell, row, column, layout) to redraw after a change.</summary>
        Friend Changed As Action

        Public Property BackColor As Color
            Get
                Return mBackColor
            End Get
            Set(value As Color)
                mBackColor = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mForeColor
            End Get
            Set(value As Color)
                mForeColor = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        ''' <summary>
        ''' In this stub, only BackColor and ForeColor invoke Changed. Setting BackColor2,
        ''' BorderColor, Image, the gradient, alignment or trimming properties gives the owner no
        ''' redraw signal. Infragistics' Appearance reports changes to these properties as well.
        ''' </summary>
        Public Property BackColor2 As Color = Color.Empty
        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public Property BorderColor As Color = Color.Empty
        Public Property Image As Object
        Public Property TextHAlign As HAlign
        Public Property TextTrimming As TextTrimming

        Public Property TextHAlignAsString As String
            Get
                Return TextHAlign.ToString()
            End Get
            Set(value As String)
                TextHAlign = CType([Enum].Parse(GetType(HAlign), value, True), HAlign)
            End Set
        End Property
    End Class

    Public Class ValueListItem
        Private mDisplayText As String

        Public Sub New(dataValue As Object, displayText As String)
            Me.DataValue = dataValue
            mDisplayText = displayText
        End Sub

        Public Property DataValue As Object

        ''' <summary>The text shown in the list; the data value's text when none was given.</summary>
        Public Property DisplayText As String
            Get
                If mDisplayText Is Nothing Then
                    If DataValue Is Nothing OrElse IsDBNull(DataValue) Then Return String.Empty
                    Return DataValue.ToString()
                End If
                Return mDisplayText
            End Get
            Set(value As String)
                mDisplayText = value
            End Set
        End Property

        Public Property Tag As Object

        Public Overrides Function ToString() As String
            Return DisplayText
        End Function
    End Class

    Public Class ValueListItemsCollection
        Implements IEnumerable

        Private ReadOnly mItems As New List(Of ValueListItem)

        Public Function Add(dataValue As Object) As ValueListItem
            Return Add(dataValue, Nothing)
        End Function

        Public Function Add(dataValue As Object, displayText As String) As ValueListItem
            Dim item As New ValueListItem(dataValue, displayText)
            mItems.Add(item)
            Return item
        End Function

        Public Function Add(item As ValueListItem) As ValueListItem
            mItems.Add(item)
            Return item
        End Function

        Public Sub Clear()
            mItems.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ValueListItem
            Get
                Return mItems(index)
            End Get
        End Property

        ''' <summary>The items as an object array, in the order they were added.</summary>
        Public ReadOnly Property All As Object()
            Get
                Return mItems.Cast(Of Object)().ToArray()
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.GetEnumerator()
        End Function
    End Class

    ''' <summary>A list of values a cell may take; the grid shows it as a drop-down.</summary>
    Public Class ValueList
        Private ReadOnly mItems As New ValueListItemsCollection()

        Public Sub New()
        End Sub

        Public Sub New(key As String)
            Me.Key = key
        End Sub

        Public Property Key As String
        Public Property Tag As Object

        Public ReadOnly Property ValueListItems As ValueListItemsCollection
            Get
                Return mItems
            End Get
        End Property

        ''' <summary>The item whose data value or display text equals value (text compare), or Nothing.</summary>
        Public Function FindByValue(value As Object) As ValueListItem
            If value Is Nothing OrElse IsDBNull(value) Then Return Nothing
            Dim s As String = value.ToString()
            For Each item As ValueListItem In mItems
                If item.DataValue IsNot Nothing AndAlso Not IsDBNull(item.DataValue) AndAlso item.DataValue.ToString() = s Then Return item
            Next
            For Each item As ValueListItem In mItems
                If item.DisplayText = s Then Return item
            Next
            Return Nothing
        End Function
    End Class

    Public Class ValueListsCollection
        Implements IEnumerable

        Private ReadOnly mLists As New List(Of ValueList)

        Public Function Add(key As String) As ValueList
            Dim vl As New ValueList(key)
            mLists.Add(vl)
            Return vl
        End Function

        Public Function Add() As ValueList
            Return Add(CStr(Nothing))
        End Function

        Public Function Exists(key As String) As Boolean
            Return Find(key) IsNot Nothing
        End Function

        Private Function Find(key As String) As ValueList
            For Each vl In mLists
                If String.Equals(vl.Key, key, StringComparison.OrdinalIgnoreCase) Then Return vl
            Next
            Return Nothing
        End Function

        Default Public ReadOnly Property Item(key As String) As ValueList
            Get
                Dim vl = Find(key)
                If vl Is Nothing Then Throw New ArgumentException("Key not found: " & key)
                Return vl
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ValueList
            Get
                Return mLists(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mLists.Count
            End Get
        End Property

        Public Sub Clear()
            mLists.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mLists.GetEnumerator()
        End Function
    End Class

End Namespace
