Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Public Class ctlABSForm
    Inherits System.Windows.Forms.UserControl

    Private mBatchSep As ctlBatchSep

    Private mUtilities As Utilities
    Protected mControlContext As Object
    Private WithEvents mACMEvents As ACMEventHandler
    Private mDataSet As System.Data.DataSet
    Private mTreeNode As System.Windows.Forms.TreeNode
    Private mValid As Boolean = True
    Private mACMValidAtt As String
    Private mIsInitialising As Boolean = False
    Private mErrorMsg As String

    Public ErrProvider As New ErrorProvider
    Private mInfo As New Hashtable
    Friend mIsEnabled As Boolean = True
    Friend bToolTipped As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
        infoProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

    End Sub

    ''' <summary>
    ''' Gets or sets the BatchSep component that occupies this page
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BSTop() As ctlBatchSep
        Get
            Return mBatchSep
        End Get
        Set(ByVal value As ctlBatchSep)
            mBatchSep = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Utilties class
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property Utils() As Utilities
        Get
            Return mUtilities
        End Get
        Set(ByVal value As Utilities)
            mUtilities = value
        End Set
    End Property
    ''' <summary>
    ''' Get or set the ControlContext object
    ''' Setter checks for any ACMValidAtt value and updates the Valid status from it.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ControlContext() As Object
        Get
            Return mControlContext
        End Get
        Set(ByVal value As Object)
            mControlContext = value
            ' Going through the Valid setter means a model value that differs from the current
            ' flag raises ValidChanged and is written straight back to the model.
            If Not Me.ACMValidAtt Is Nothing And Not value Is Nothing Then _
                 Valid = value.resolve(ACMValidAtt).value()
        End Set
    End Property

    Private mIsUpTodate As Boolean = False

    Public Overridable Property isUpToDate() As Boolean
        Get
            Return mIsUpTodate
        End Get
        Set(ByVal value As Boolean)
            mIsUpTodate = value
        End Set
    End Property

    Public Overridable Sub InitialiseFields()
        ApplyToolTips(Me)
        ' BSTop must be set before this call. ControlContext must also be set, or no tooltips are
        ' applied.
        Me.ABDHelpProvider.HelpNamespace = BSTop.HelpFileName
    End Sub

    ''' <summary>
    ''' Get or set the Events object that tells the user control that an ACM event has ocurred.
    ''' Setter detaches existing event handlers when cleared and attaches them when set.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ACMEvents() As ACMEventHandler
        Get
            Return mACMEvents
        End Get
        Set(ByVal value As ACMEventHandler)
            ' Clearing when nothing is attached leaves the field as it is. Assigning a new handler
            ' object does not detach the old one, so clear the property before replacing it.
            If value Is Nothing Then
                If Not mACMEvents Is Nothing Then
                    RemoveHandler mACMEvents.ACMValueChange, AddressOf ACMValueChanged
                    RemoveHandler mACMEvents.ACMUnitChange, AddressOf ACMUnitChanged
                    RemoveHandler mACMEvents.ACMBlockDeleted, AddressOf ACMBlockDeletedHandler
                    RemoveHandler mACMEvents.ACMBlockAdded, AddressOf ACMBlockAddedHandler
                    mACMEvents = value
                End If
            Else
                mACMEvents = value
                AddHandler mACMEvents.ACMValueChange, AddressOf ACMValueChanged
                AddHandler mACMEvents.ACMUnitChange, AddressOf ACMUnitChanged
                AddHandler mACMEvents.ACMBlockDeleted, AddressOf ACMBlockDeletedHandler
                AddHandler mACMEvents.ACMBlockAdded, AddressOf ACMBlockAddedHandler
            End If

        End Set
    End Property

    ' Property DataSet

    ''' <summary>
    ''' Get or set the DataSet object relevant to the page
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DataSet() As System.Data.DataSet
        Get
            Return mDataSet
        End Get
        Set(ByVal value As System.Data.DataSet)
            mDataSet = value
        End Set
    End Property


    Public Property TreeNode() As System.Windows.Forms.TreeNode
        Get
            Return mTreeNode
        End Get
        Set(ByVal value As System.Windows.Forms.TreeNode)
            mTreeNode = value
        End Set
    End Property

    Public Event ValidChanged(ByVal sender As ctlABSForm)
    Public Event PageValidChanged(ByVal sender As TabPage, ByVal state As Boolean)

    ''' <summary>
    ''' Gets or sets the validated status of the form
    ''' Setter checks current status and changes if needed.
    ''' Setter alerts the Control Context of the change
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Valid() As Boolean
        Get
            Valid = mValid
        End Get
        Set(ByVal value As Boolean)
            ' Only a real change raises ValidChanged and writes back to the model, so setting the
            ' same value again produces no events.
            If mValid <> value Then
                mValid = value
                RaiseEvent ValidChanged(Me)
                ' The model is updated only when both an attribute name and a context exist;
                ' otherwise just the local flag changes and ValidChanged is raised.
                If Not Me.ACMValidAtt Is Nothing And Not ControlContext Is Nothing Then
                    ' The write goes through BSTop's context rather than this page's, so BSTop
                    ' must be set whenever ACMValidAtt and ControlContext are.
                    BSTop.ControlContext.resolve(ACMValidAtt).value() = value 'Set status internally.
                    ' In stand-alone mode the model value is still written, but no
                    ' parameter-change notification is sent.
                    If Not Utilities.IsStandAlone Then
                        ' Names are matched by case-insensitive substring and reported under a
                        ' shared aggregate name, e.g. "OpStep3Valid" raises "AllOpStepsValid". The
                        ' order of tests decides which name wins when more than one substring
                        ' matches.
                        If (ACMValidAtt.ToUpper.Contains("OPSTEP")) Then
                            ControlContext.RaiseParameterChanged("AllOpStepsValid")
                        ElseIf (ACMValidAtt.ToUpper.Contains("CONTROLLER")) Then
                            ControlContext.RaiseParameterChanged("AllControllersValid")
                        ElseIf (ACMValidAtt.ToUpper.Contains("INTERNALSSEC")) Then
                            ControlContext.RaiseParameterChanged("AllInternalsSecValid")
                        ElseIf (ACMValidAtt.ToUpper.Contains("CHARGESTREAMS")) Then
                            ControlContext.RaiseParameterChanged("AllChargeStreamsValid")
                        Else
                            ' Any attribute not matched above is reported under its own name.
                            ControlContext.RaiseParameterChanged(ACMValidAtt) ' Tell rest of ACM that the status has changed
                        End If
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Get or set the ACM Valid attribute associated with this page
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ACMValidAtt() As String
        Get
            Return mACMValidAtt
        End Get
        Set(ByVal value As String)
            mACMValidAtt = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the state of form initialisation
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property isInitialising() As Boolean
        Get
            Return mIsInitialising
        End Get
        Set(ByVal value As Boolean)
            mIsInitialising = value
        End Set
    End Property

    Friend Property ErrorMsg() As String
        Get
            Return mErrorMsg
        End Get
        Set(ByVal value As String)
            mErrorMsg = value
        End Set
    End Property

    Friend ReadOnly Property Info() As System.Collections.Hashtable
        Get
            Return mInfo
        End Get
    End Property
    Public Overridable Property IsEnabled() As Boolean
        Get
            Return mIsEnabled
        End Get
        Set(ByVal Value As Boolean)
            mIsEnabled = Value

            Dim ctl As Control
            ' Only the pages of TabControls that are direct children are enabled or disabled.
            ' Other controls keep their Enabled state.
            For Each ctl In Me.Controls
                If TypeOf ctl Is TabControl Then
                    Dim tp As TabPage
                    For Each tp In ctl.Controls
                        tp.Enabled = Value
                    Next
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Adds a carriage return and new message
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <remarks></remarks>
    Friend Sub AppendMsg(ByVal msg As String)
        ' Empty messages are ignored. Messages are joined with CR LF, so "A" followed by "B" gives
        ' "A" & vbCrLf & "B".
        If msg <> "" Then
            If ErrorMsg = "" Then
                ErrorMsg = msg
            Else
                ErrorMsg = ErrorMsg & vbCr & vbLf & msg
            End If
        End If
    End Sub

    Public Sub EnableLabelInfo(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lb As Label = CType(sender, Label)
        Dim item As InfoItem
        If Utilities.IsMono AndAlso lb.FindForm() IsNot Nothing AndAlso Not lb.FindForm().Enabled Then Exit Sub
        ' Info must hold an InfoItem keyed by the control's Name, because a disabled control reads
        ' Pos and Info from it.
        If lb.Enabled Then
            infoProvider.SetError(lb, "")
        Else
            item = CType(Info.Item(lb.Name), InfoItem)
            infoProvider.SetIconAlignment(lb, item.Pos)
            infoProvider.SetError(lb, item.Info)
        End If
    End Sub

    Public Sub EnableTextBoxInfo(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tb As TextBox = CType(sender, TextBox)
        Dim item As InfoItem
        If Utilities.IsMono AndAlso tb.FindForm() IsNot Nothing AndAlso Not tb.FindForm().Enabled Then Exit Sub
        If tb.Enabled Then
            infoProvider.SetError(tb, "")
        Else
            item = CType(Info.Item(tb.Name), InfoItem)
            infoProvider.SetIconAlignment(tb, item.Pos)
            infoProvider.SetError(tb, item.Info)
        End If
    End Sub

    Public Sub EnableGroupBoxInfo(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim gb As GroupBox = CType(sender, GroupBox)
        If gb.Enabled Then
            infoProvider.SetError(gb, "")
        Else
            ShowInfo(gb)
        End If
    End Sub

    Public Sub ShowInfo(ByVal ctl As Control)
        Dim item As InfoItem
        item = CType(Info.Item(ctl.Name), InfoItem)
        ' Text already shown on the control is not overwritten.
        If infoProvider.GetError(ctl) = "" Then
            infoProvider.SetIconAlignment(ctl, item.Pos)
            infoProvider.SetError(ctl, item.Info)
        End If
    End Sub

    ''' <summary>
    ''' Sets sub components to a font safe for sourcegrid
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <param name="f"></param>
    ''' <remarks></remarks>
    Private Sub SetDefaultFont(ByVal ctl As Control, ByVal f As Font)
        'If font has no value set it to tahoma 8pt. This font resolves issues with sourcegrid.
        If f Is Nothing Then
            f = New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        End If

        ' Any failure while applying fonts is swallowed, and fonts stay as far as they had got.
        Try
            ' Setting the fonts raises FontChanged again. Once this control's font already
            ' matches, the check stops that re-entry.
            If Not Me.Font.Name = f.Name OrElse Not (Me.Font.SizeInPoints = f.SizeInPoints) Then
                ctl.Font = f

                ' Set font for each sub-control
                Dim Subcontrol As Control
                For Each Subcontrol In ctl.Controls
                    Select Case Subcontrol.GetType.ToString
                        ' Containers are matched by exact type name, so derived container types
                        ' are treated as leaves and their children are not visited.
                        Case "System.Windows.Forms.Panel", "System.Windows.Forms.TabPage", "System.Windows.Forms.TabControl", "System.Windows.Forms.GroupBox"
                            SetDefaultFont(Subcontrol, f)
                        Case Else
                            Subcontrol.Font = f
                    End Select
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ctlABSForm_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        ' Nothing is passed, so any font change pushes Tahoma 8 pt through the tree.
        SetDefaultFont(Me, Nothing)
    End Sub

    Public Overridable Sub PageValidChangedHandler(ByVal page As System.Windows.Forms.TabPage, ByVal state As Boolean)
        ' A tab with no image (-1) counts as valid, so here only a change to invalid is acted on.
        ' A tab that has an image only reacts when it becomes valid.
        If page.ImageIndex = -1 Then
            If state = False Then
                Utilities.setValidIcon(page, state)
                Me.Valid = False
            End If
        Else
            If state = True Then
                Utilities.setValidIcon(page, state)
                ' The page becomes valid only once no enabled tab still shows image 0. A single
                ' invalid tab is enough to make the page invalid.
                If AllTabsValidP() Then Me.Valid = True
            End If
        End If

    End Sub
    Public Function AllTabsValidP() As Boolean
        Dim tc As TabControl = FindTabControl()
        AllTabsValidP = True
        If Not tc Is Nothing Then
            Dim tab As TabPage
            For Each tab In tc.TabPages
                ' Image index 0 marks an invalid tab, and disabled tabs never count against the
                ' page. With no TabControl the result is True.
                If tab.ImageIndex = 0 Then
                    If tab.Enabled Then
                        AllTabsValidP = False
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Finds the TabControl on the form
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FindTabControl() As TabControl
        Dim control As Control
        ' Only direct children are searched, and the first TabControl found is used.
        For Each control In Me.Controls
            If TypeOf control Is TabControl Then
                Return CType(control, TabControl)
            End If
        Next
        Return Nothing
    End Function

    Public Overridable Sub ValidAttHandler(ByVal att As String)
        ' Reads the current model value for att. The Valid setter then notifies only on a change.
        Dim newValid As Boolean = ControlContext.resolve(att).value
        If Not Valid = newValid Then Valid = newValid
    End Sub

    ''' <summary>
    ''' Recurses down the control hierarchy and sets up the tooltip for standard controls with tags.
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <remarks></remarks>
    Friend Sub ApplyToolTips(ByVal ctl As System.Windows.Forms.Control, Optional ByVal route As String = "")
        ' Without a ControlContext nothing is done and bToolTipped stays False, so a later call
        ' can still apply the tooltips.
        If Not (Me.ControlContext Is Nothing) Then

            Dim strType As String = ctl.GetType.ToString
            If TypeOf ctl Is ctlABSForm Then
                ' After the first full walk, later calls on the page do nothing; bToolTipped must
                ' be reset for descriptions to be read again.
                If Not bToolTipped Then
                    strType = "ctlABSForm"
                    For Each control As System.Windows.Forms.Control In ctl.Controls
                        ApplyToolTips(control, route)
                    Next
                    bToolTipped = True
                End If
            Else
                ' Keeps only the short type name, e.g. "System.Windows.Forms.TextBox" gives
                ' "TextBox". Derived controls match only if their own short name is listed below.
                strType = System.Text.RegularExpressions.Regex.Match(strType, "(\w*)$").ToString

                Select Case strType
                    Case "TabControl", "TabPage", "GroupBox", "Panel"
                        For Each control As System.Windows.Forms.Control In ctl.Controls
                            ApplyToolTips(control, route)
                        Next
                    Case "ComboBox", "TextBox", "CheckBox", "NumericUpDown", "RadioButton", "ListBox", "Label"
                        Dim description As String
                        If route = "" Then
                            description = GetDescription(ctl)
                        Else
                            description = GetDescription(ctl, route)
                        End If

                        ' The tooltip is set only when the text differs.
                        If Not description = ttToolTip.GetToolTip(ctl) Then

                            ttToolTip.SetToolTip(ctl, description)
                        End If
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the description attribute that should be used for a tooltip.
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDescription(ByVal ctl As System.Windows.Forms.Control, Optional ByVal route As String = "") As String
        ' Tag holds the model path. A route is prefixed with a dot, e.g. route "Block1" and Tag
        ' "Temp" resolve "Block1.Temp". An empty Tag or any resolve failure gives "".
        If ctl.Tag = "" Then
            GetDescription = ""
        Else
            Try
                If route = "" Then
                    route = ctl.Tag
                Else
                    route = route & "." & ctl.Tag
                End If
                GetDescription = ControlContext.resolve(route).Description
            Catch ex As Exception
                GetDescription = ""
            End Try
        End If
    End Function

    ''' <summary>
    ''' Intercepts the HelpRequest event and passes the help context on to the HTML Help
    ''' method that deals with the low level call.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>The page URL is assumed to be in the ACM Rule text</remarks>
    Private Sub HH_Me(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Utilities.callHTMLHelp(ControlContext, Me, ABDHelpProvider)
    End Sub

    Public Overridable Sub ACMValueChanged(ByVal var As String)

    End Sub

    Public Overridable Sub ACMUnitChanged(ByVal var As String)

    End Sub

    Public Overridable Sub ACMBlockDeletedHandler(ByVal sBlockName As String)

    End Sub

    Public Overridable Sub ACMBlockAddedHandler(ByVal sBlockName As String)

    End Sub

    Public Overridable Function Validate() As Boolean
        Valid = AllTabsValidP()
        Return Valid
    End Function

    Public Overridable Sub UpdateResults()

    End Sub

    Public Overridable Sub InitialiseInfo()

    End Sub

End Class
