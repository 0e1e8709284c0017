' Stand-in for the ADODB data-access library (a COM library). Only code that nothing calls
' uses it (src/Module1.vb, src/KinProcUtil.RxnCfgRecordSets.vb): a flat Recordset over a DataTable with a row
' cursor. There is no SHAPE (hierarchical recordset) engine: opening SHAPE text raises
' NotSupportedException.
Imports System.Data

Namespace ADODB

    Public Enum DataTypeEnum
        adSingle = 4
        adVarChar = 200
    End Enum

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockOptimistic = 3
    End Enum

    ''' <summary>Holds the connection string it is opened with.</summary>
    Public Class Connection
        Private m_ConnectionString As String = ""

        Public Sub Open(Optional ByVal ConnectionString As String = "")
            m_ConnectionString = ConnectionString
        End Sub
    End Class

    ''' <summary>A column seen through the recordset's current row.</summary>
    Public Class Field
        Private ReadOnly m_Owner As Recordset
        Private ReadOnly m_Column As DataColumn

        Friend Sub New(ByVal owner As Recordset, ByVal column As DataColumn)
            m_Owner = owner
            m_Column = column
        End Sub

        Public Property Value As Object
            Get
                Dim v As Object = m_Owner.CurrentRow()(m_Column)
                Return If(v Is DBNull.Value, Nothing, v)
            End Get
            Set(ByVal value As Object)
                m_Owner.CurrentRow()(m_Column) = If(value, DBNull.Value)
            End Set
        End Property
    End Class

    ''' <summary>The columns of a recordset.</summary>
    Public Class Fields
        Private ReadOnly m_Owner As Recordset

        Friend Sub New(ByVal owner As Recordset)
            m_Owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_Owner.Table.Columns.Count
            End Get
        End Property

        ''' <summary>A number is a 0-based ordinal, a String a column name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Dim col As DataColumn
                If TypeOf Index Is String Then
                    col = m_Owner.Table.Columns(CStr(Index))
                    If col Is Nothing Then Throw New ArgumentException("Field not found: " & CStr(Index))
                Else
                    col = m_Owner.Table.Columns(Convert.ToInt32(Index))
                End If
                Return New Field(m_Owner, col)
            End Get
        End Property

        Public Sub Append(ByVal Name As String, ByVal Type As DataTypeEnum, Optional ByVal DefinedSize As Integer = 0)
            Dim col As New DataColumn(Name, If(Type = DataTypeEnum.adSingle, GetType(Single), GetType(String)))
            If Type = DataTypeEnum.adVarChar AndAlso DefinedSize > 0 Then col.MaxLength = DefinedSize
            m_Owner.Table.Columns.Add(col)
        End Sub
    End Class

    ''' <summary>A flat recordset: a DataTable and the position of the current row.</summary>
    Public Class Recordset
        Friend ReadOnly Table As New DataTable
        Private m_Position As Integer
        Private m_Fields As Fields

        Public Property CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified

        Public ReadOnly Property Fields As Fields
            Get
                If m_Fields Is Nothing Then m_Fields = New Fields(Me)
                Return m_Fields
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return Table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return m_Position >= Table.Rows.Count
            End Get
        End Property

        ''' <summary>Opens the recordset on the fields appended so far. SHAPE text is not supported.</summary>
        Public Sub Open(Optional ByVal Source As Object = Nothing, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified)
            If Source IsNot Nothing AndAlso CStr(Source).TrimStart().StartsWith("SHAPE", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("Hierarchical (SHAPE) recordsets are not supported.")
            End If
            If CursorType <> CursorTypeEnum.adOpenUnspecified Then Me.CursorType = CursorType
            m_Position = 0
        End Sub

        Private m_ActiveConnection As Object

        Public Sub let_ActiveConnection(ByVal Connection As Object)
            m_ActiveConnection = Connection
        End Sub

        ''' <summary>Adds a row, makes it current and sets the given fields: one name and value, or arrays of each.</summary>
        Public Sub AddNew(Optional ByVal FieldList As Object = Nothing, Optional ByVal Values As Object = Nothing)
            Table.Rows.Add(Table.NewRow())
            m_Position = Table.Rows.Count - 1
            If TypeOf FieldList Is Array Then
                Dim names As Array = DirectCast(FieldList, Array)
                Dim vals As Array = DirectCast(Values, Array)
                For i As Integer = 0 To names.Length - 1
                    Fields(names.GetValue(i)).Value = vals.GetValue(i)
                Next
            ElseIf FieldList IsNot Nothing Then
                Fields(FieldList).Value = Values
            End If
        End Sub

        Public Sub MoveFirst()
            m_Position = 0
        End Sub

        Public Sub MoveNext()
            If m_Position < Table.Rows.Count Then m_Position += 1
        End Sub

        ''' <summary>Moves to the first row from the current one on that meets the criteria (e.g. "Category = 'Module'"), else to EOF.</summary>
        Public Sub Find(ByVal Criteria As String)
            Dim matches As New HashSet(Of DataRow)(Table.Select(Criteria))
            While m_Position < Table.Rows.Count AndAlso Not matches.Contains(Table.Rows(m_Position))
                m_Position += 1
            End While
        End Sub

        Friend Function CurrentRow() As DataRow
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            Return Table.Rows(m_Position)
        End Function
    End Class

End Namespace
