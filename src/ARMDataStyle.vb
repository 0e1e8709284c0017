''' <summary>
''' Describes one column of a ctlARMGridInf table before the column exists: the table column
''' (MappingName, DataType, DefaultValue), its grid caption and editing style, and the model route
''' (Tag) whose {0} the row key fills. CreateTableColumns turns each one into a DataColumn plus an
''' ARMGridColInfo kept in the grid column's Tag.
''' </summary>
''' <remarks>
''' Arguments by position: 7 Hidden, 8 Units (the column has a units list), 9 Tag (route pattern),
''' 10 CustomUnitRoute, 11 AllowEdit, 12-14 Component, Phase, Stream (measurement columns of
''' ctlExperiment). The display format (6th argument) is read by no caller.
''' </remarks>
Public Class ARMDataStyle

    Public Sub New(ByVal mappingName As String, ByVal dataType As String, ByVal defaultValue As String, _
                   ByVal headerText As String, ByVal columnType As String, ByVal format As String, _
                   ByVal hidden As Boolean, ByVal units As Boolean, Optional ByVal tag As String = "", _
                   Optional ByVal customUnitRoute As String = "", Optional ByVal allowEdit As Boolean = True, _
                   Optional ByVal component As Boolean = False, Optional ByVal phase As Boolean = False, _
                   Optional ByVal stream As Boolean = False)
        Me.MappingName = mappingName
        Me.DataType = dataType
        Me.DefaultValue = defaultValue
        Me.HeaderText = headerText
        Me.ColumnType = columnType
        Me.Hidden = hidden
        Me.Units = units
        Me.Tag = tag
        Me.CustomUnitRoute = customUnitRoute
        Me.AllowEdit = allowEdit
        Me.Component = component
        Me.Phase = phase
        Me.Stream = stream
    End Sub

    Public ReadOnly Property MappingName As String
    ''' <summary>Bare type name in the System namespace, e.g. "Single", "Int32", "String".</summary>
    Public ReadOnly Property DataType As String
    Public ReadOnly Property DefaultValue As String
    Public ReadOnly Property HeaderText As String
    ''' <summary>"Number", "Combo", "CellCombo", "FixedText", "SimpleText", "NumberUpDown" or "".</summary>
    Public ReadOnly Property ColumnType As String
    Public ReadOnly Property Hidden As Boolean
    Public ReadOnly Property Units As Boolean
    Public ReadOnly Property Tag As String
    Public ReadOnly Property CustomUnitRoute As String
    Public ReadOnly Property AllowEdit As Boolean
    Public ReadOnly Property Component As Boolean
    Public ReadOnly Property Phase As Boolean
    Public ReadOnly Property Stream As Boolean
    ''' <summary>No constructor argument sets it, so no column carries a standard error row.</summary>
    Public ReadOnly Property StandardError As Boolean

End Class
