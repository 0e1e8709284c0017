' A read-only data cell for the results grid. It carries the CBText and AxisText strings that
' ResultsGrid copies to the clipboard, plus an untyped ACMObject reference that this class only
' stores.
Option Strict Off
Option Explicit On

Class CellDataResultsGrid
    Inherits SourceGrid2.Cells.Real.Cell
    Private mCBText As String
    Private mAxisText As String
    Private mACMObject As Object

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

    Public Property ACMObject() As Object
        Get
            Return mACMObject
        End Get
        Set(ByVal Value As Object)
            mACMObject = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The value constructor makes the cell non-editable and right-aligns its text; the
    ''' parameterless constructor keeps the base defaults for both.
    ''' </summary>
    Public Sub New(ByVal value As Object)
        MyBase.New()
        Me.Value = value
        Me.VisualModel = Utilities.cellVisuals
        Me.VisualModel.TextAlignment = SourceLibrary.Drawing.ContentAlignment.MiddleRight
        Me.EnableEdit = False
    End Sub

    Public Overrides Function GetValue(ByVal p_Position As SourceGrid2.Position) As Object
        Return MyBase.GetValue(p_Position)
    End Function

    Public Overrides Sub SetValue(ByVal p_Position As SourceGrid2.Position, ByVal p_Value As Object)
        MyBase.SetValue(p_Position, p_Value)
        ' The event fires after the base stores the value, so listeners that read it get the new
        ' one.
        OnValueChanged(New SourceGrid2.PositionEventArgs(p_Position, Me))
    End Sub
End Class
