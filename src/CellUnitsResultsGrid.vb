' A units cell that, on a plain click, overlays a shared ComboBox on itself so a unit can be
' picked there. Callers must assign Units and UUDelegate before the first qualifying click. On
' that click the delegate runs first, then the combo is moved to the clicked cell's top-left
' corner, shown, widened and focused. ResultsForm and ACMObject are only stored here.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Class CellUnitsResultsGrid
    Inherits SourceGrid2.Cells.Real.Cell

    Private mUnits As ComboBox
    Private mResultsForm As ctlABSForm
    Private mACMObject As Object
    ''' <summary>
    ''' Starts True; setting it to False makes clicks leave the combo hidden.
    ''' </summary>
    Private mActive As Boolean = True
	Private mUnitsUpdate As UpdateUnits

	Public Sub New()

		MyBase.new()
		Me.VisualModel = Utilities.cellVisualsUnits
		Me.EnableEdit = False

	End Sub
	
    Public Sub New(ByVal value As object)

        MyBase.new()
        Me.Value = value
        Me.VisualModel = Utilities.cellVisualsUnits
        Me.EnableEdit = false

    End Sub

    Public Property Units() As ComboBox
        Get
            Return mUnits
        End Get
        Set
            mUnits = Value
        End Set
    End Property

    Public Property ResultsForm() As ctlABSForm
        Get
            Return mResultsForm
        End Get
        Set
            mResultsForm = Value
        End Set
    End Property

    Public Property ACMObject() As object
        Get
            Return mACMObject
        End Get
        Set
            mACMObject = Value
        End Set
    End Property

	Public Property UUDelegate As UpdateUnits
		Get
			Return mUnitsUpdate
		End Get
		Set
			mUnitsUpdate = Value
		End Set
	End Property

	Public Property Active As Boolean
		Get
			Return mActive
		End Get
		Set
			mActive = Value
		End Set
	End Property

	Public Overrides Function GetValue(ByVal p_Position As SourceGrid2.Position) As Object
		' Returns the cell's own Value for any position rather than delegating to the base.
		Return Me.Value
	End Function

	Public Overrides Sub SetValue(ByVal p_Position As SourceGrid2.Position, ByVal p_Value As Object)
		MyBase.SetValue(p_Position, p_Value)
		Me.OnValueChanged(New SourceGrid2.PositionEventArgs(p_Position, Me))
	End Sub
    Public Overrides Sub OnClick(ByVal e As SourceGrid2.PositionEventArgs)

        ' The combo is shown only when neither Shift nor Ctrl is held and the cell is active.
        If Not ((Control.ModifierKeys And Keys.Shift) = Keys.Shift Or _
                (Control.ModifierKeys And Keys.Control) = Keys.Control) _
                And (Active = True) Then

            Dim iRow As Integer = e.Position.Row
            Dim cCol As Integer = e.Position.Column
            Dim ptLoc As Point
            ' Invoked before the combo is placed or shown; if no delegate has been assigned, this
            ' call throws.
            UUDelegate.Invoke()

            ' The location comes from the clicked row's Top and the clicked column's Left.
            ptLoc.Y = e.Grid.Rows(iRow).Top
            ptLoc.X = e.Grid.Columns(cCol).Left
            Units.Location = ptLoc
            Units.Visible = True

            ' Width is the larger of MaxUnitsComboContentWidth and the column width, so a result
            ' of 120 in an 80-pixel column gives 120.
            Units.Width = System.Math.Max(Utilities.MaxUnitsComboContentWidth(Units, MyBase.Grid), MyBase.Grid.Columns(MyBase.Column).Width)
            Units.BringToFront()
            Units.Focus()
        End If
	End Sub
	''' <summary>
	''' Parameterless callback type used by UUDelegate.
	''' </summary>
	Public Delegate Sub UpdateUnits()
End Class
