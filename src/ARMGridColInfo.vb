''' <summary>
''' What a grid column of a ctlARMGridInf (or the experiment grids) knows about its model data. It
''' is kept in the UltraGridColumn's Tag and cast back from there. Route starts as the tag's route
''' pattern ({0} takes the row key); a column built with an empty tag has no Route (Nothing), so
''' the routines that resolve routes skip it.
''' </summary>
Public Class ARMGridColInfo

    ''' <summary>Column of a ctlARMGridInf table (ctlARMGridInf.CreateTableColumns, ctlFittingCase).</summary>
    Public Sub New(ByVal name As String, ByVal tag As String, ByVal hasUnits As Boolean, ByVal customUnitRoute As String, _
                   ByVal dataType As System.Type, ByVal allowEdit As Boolean, ByVal columnType As String)
        Me.New(name, tag, False, False, False, hasUnits, False, customUnitRoute, dataType)
        Me.AllowEdit = allowEdit
        Me.ColumnType = columnType
    End Sub

    ''' <summary>Measurement column of ctlExperiment, whose header rows hold component, phase, stream,
    ''' units and standard error.</summary>
    Public Sub New(ByVal name As String, ByVal tag As String, ByVal hasComponent As Boolean, ByVal hasPhase As Boolean, _
                   ByVal hasStream As Boolean, ByVal hasUnits As Boolean, ByVal hasStandardError As Boolean, _
                   ByVal customUnitRoute As String, ByVal dataType As System.Type)
        Me.Name = name
        Me.Tag = tag
        If tag <> "" Then Me.Route = tag
        Me.HasComponent = hasComponent
        Me.HasPhase = hasPhase
        Me.HasStream = hasStream
        Me.HasUnits = hasUnits
        Me.HasStandardError = hasStandardError
        Me.CustomUnitRoute = customUnitRoute
        Me.DataType = dataType
        Me.AllowEdit = True
        Me.ColumnType = ""
    End Sub

    ''' <summary>The column key (the ARMDataStyle MappingName).</summary>
    Public Property Name As String
    Public Property Tag As String
    ''' <summary>
    ''' Set to a page or grid route, it gets the column's Tag (the variable under that route)
    ''' appended, as the pages' String.Format(Route, key) calls expect; a route that already ends
    ''' with the Tag is kept as it is.
    ''' </summary>
    Public Property Route As String
        Get
            Return mRoute
        End Get
        Set(ByVal value As String)
            If Tag <> "" AndAlso value IsNot Nothing AndAlso value <> Tag AndAlso Not value.EndsWith("." & Tag) Then value = value & "." & Tag
            mRoute = value
        End Set
    End Property
    Private mRoute As String
    Public ReadOnly Property HasUnits As Boolean
    Public ReadOnly Property HasComponent As Boolean
    Public ReadOnly Property HasPhase As Boolean
    Public ReadOnly Property HasStream As Boolean
    Public ReadOnly Property HasStandardError As Boolean
    Public ReadOnly Property CustomUnitRoute As String
    Public ReadOnly Property DataType As System.Type
    Public ReadOnly Property AllowEdit As Boolean
    Public ReadOnly Property ColumnType As String
    Public Property ToolTip As String
    ''' <summary>Set by ctlReceivers before it fills Route's {0} with an integer row index; nothing reads it.</summary>
    Public Property IndexIsInteger As Boolean

End Class
