' A row header cell for the results grid that carries the CBText and AxisText strings read by
' ResultsGrid's clipboard code, drawn with the header visual model and left-aligned text.
Option Strict Off
Option Explicit On

Class CellRowHeaderResultsGrid
    Inherits SourceGrid2.Cells.Real.RowHeader
    Private mCBText As String
    Private mAxisText As String

    Public Property CBText() As String
        Get
            Return mCBText
        End Get
        Set(ByVal Value As String)
            mCBText = Value
        End Set
    End Property

    Public Property AxisText() As String
        Get
            Return mAxisText
        End Get
        Set(ByVal Value As String)
            mAxisText = Value
        End Set
    End Property

    ''' <summary>
    ''' Both constructors clear the tooltip and left-align the text, but only the value constructor
    ''' disables editing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.VisualModel = Utilities.cellVisualsHeader
        Me.VisualModel.TextAlignment = SourceLibrary.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipText = ""
    End Sub

    Public Sub New(ByVal value As Object)
        MyBase.New()
        Me.Value = value
        Me.VisualModel = Utilities.cellVisualsHeader
        Me.EnableEdit = False
        Me.ToolTipText = ""
        Me.VisualModel.TextAlignment = SourceLibrary.Drawing.ContentAlignment.MiddleLeft
    End Sub

    Public Overrides Function GetValue(ByVal p_Position As SourceGrid2.Position) As Object
        Return MyBase.GetValue(p_Position)
    End Function

    Public Overrides Sub SetValue(ByVal p_Position As SourceGrid2.Position, ByVal p_Value As Object)
        MyBase.SetValue(p_Position, p_Value)
        ' The change event follows the base store, the same order as in the other results-grid
        ' cells.
        OnValueChanged(New SourceGrid2.PositionEventArgs(p_Position, Me))
    End Sub
End Class
