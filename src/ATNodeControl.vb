' A designer-built control for one tree node that stores an index, an attribute name and a route.
' Changing Active writes the new state to the addressed attribute and flags op steps dirty, except
' while initialising. In either case it recolours the tree node. InitialiseFields applies tooltips
' for the route and sets the help file.
Partial Friend Class ATNodeControl

	Private mIndex As String
	Private mActive As Boolean = True
	Private mACMAttribute As String
	Private mRoute As String

    Public Sub New()
		
		' This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    Public Property Index() As String
        Get
            Return mIndex
        End Get
        Set(ByVal Value As String)
            mIndex = Value
        End Set
    End Property

    Public Property Active() As Boolean
        Get
            Return mActive
        End Get
        Set(ByVal Value As Boolean)
            ' Setting an unchanged value skips the write-back, but the colour below is still
            ' reapplied.
            If mActive <> Value Then
                mActive = Value
                ' For example, ACMAttribute "Nodes" and Index "A1" give Nodes("A1").
                Dim strAddress As String = ACMAttribute & "(""" & Index & """)"
                ' During initialisation only local state changes, so loading values writes nothing
                ' back and dirties no steps.
                If Not isInitialising Then
                    ControlContext.resolve(strAddress).Active.value = Value
                    Call Utils.FlagOpStepsDirty()
                End If
            End If
            ' NOTE: Temporary code to see effect of (de)activating nodes
            If Value Then
                TreeNode.ForeColor = SystemColors.WindowText
            Else
                TreeNode.ForeColor = SystemColors.GrayText
			End If
		End Set
	End Property


	Public Property ACMAttribute() As String
		Get
			Return mACMAttribute
		End Get
		Set(ByVal Value As String)
			mACMAttribute = Value
		End Set
	End Property

	Public Property Route() As String
		Get
			Return mRoute
		End Get
		Set(ByVal Value As String)
			mRoute = Value
		End Set
	End Property

	Public Overrides Sub InitialiseFields()

		Call ApplyToolTips(Me, Route)
		ABDHelpProvider.HelpNamespace = BSTop.HelpFileName

	End Sub

	Public Overridable Sub Rename(ByVal newName As String)
	End Sub

	Public Overridable Sub Delete()
	End Sub

	Public Overridable Sub Copy(ByVal target As ATNodeControl)
	End Sub
End Class
